/*
 * Maps rows of the table_last_update table for Entity Framework: each row records a table name, an
 * update name capped at 100 characters, and when that update happened.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace DeviceManagerDB
{
    [Table("table_last_update")]
    public class TableLastUpdate
    {
        [Column("ID",TypeName = "uint")]
        public uint Id { get; set; }

        [StringLength(100)]
        [Column("TABLE_NAME")]
        public string TableName { get; set; }

        [StringLength(100)]
        [Column("UPDATE_NAME")]
        public string UpdateName { get; set; }

        [Column("UPDATE_TIME", TypeName = "datetime")]
        public DateTime UpdateTime { get; set; }

    }
}
