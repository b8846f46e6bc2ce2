using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace DeviceManagerDB
{
    /// <summary>
    /// A device of an instance, with its key/value settings.
    /// </summary>
    [Table("m_devices")]
    public class Device
    {
        [Column(TypeName = "uint")]
        public long ID { get; set; }

        [Column(TypeName = "uint")]
        public long ID_INSTANCE { get; set; }

        [Required]
        [StringLength(45)]
        public string NAME { get; set; }

        public virtual ICollection<DeviceSetting> DeviceSettings { get; set; }

        public virtual Instance Instance { get; set; }
    }
}
