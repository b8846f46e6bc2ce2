/*
 * Entity classes mapped onto database tables through data annotations, with table and column
 * names, column types and string length limits. Instance is the parent of tags, triggers, devices
 * and instance settings, and each child points back to it through an ID_INSTANCE column and an
 * Instance navigation property. Tags own tag details through ID_TAG, and device settings point at
 * a device through ID_DEVICE. DeviceStatus has no navigation property to the other entities.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace DeviceManagerDB
{
    /// <summary>
    /// Per-device key/value row: KEY1 is required and both key and value hold at most 45
    /// characters.
    /// </summary>
    [Table("m_device_settings")]
    public class DeviceSetting
    {
        [Column(TypeName = "uint")]
        public long ID { get; set; }

        [Column(TypeName = "uint")]
        public long ID_DEVICE { get; set; }

        [Required]
        [StringLength(45)]
        public string KEY1 { get; set; }

        [StringLength(45)]
        public string VALUESTRING { get; set; }

        [Column(TypeName = "uint")]
        public virtual Device Device { get; set; }
    }

    /// <summary>
    /// Status rows use up to three 32-character keys, an unbounded string value and a datetime
    /// timestamp, with C# names mapped to upper-case column names.
    /// </summary>
    [Table("m_status")]
    public class DeviceStatus
    {
        [Column("ID", TypeName = "uint")]
        public uint Id { get; set; }

        [StringLength(32)]
        [Column("KEY1")]
        public string Key1 { get; set; }

        [StringLength(32)]
        [Column("KEY2")]
        public string Key2 { get; set; }

        [Column("KEY3")]
        [StringLength(32)]
        public string Key3 { get; set; }

        [Column("STRING_VALUE")]
        public string StringValue { get; set; }

        [Column("TIMESTAMP", TypeName="datetime")]
        public DateTime Timestamp { get; set; }


    }

    /// <summary>
    /// A tag is owned by one instance through ID_INSTANCE, requires ID_UNIVERSAL and DESCRIPTION,
    /// and collects its detail rows in DeviceTagDetails.
    /// </summary>
    [Table("m_device_tags")]
    public class DeviceTag
    {
        [Column(TypeName = "uint")]
        public long ID { get; set; }

        [Required]
        [StringLength(45)]
        public string ID_UNIVERSAL { get; set; }

        [Required]
        [StringLength(45)]
        public string DESCRIPTION { get; set; }

        public bool ENABLED { get; set; }

        [Column(TypeName = "uint")]
        public long ID_INSTANCE { get; set; }

        public virtual ICollection<DeviceTagDetail> DeviceTagDetails { get; set; }

        public virtual Instance Instance { get; set; }
    }

    /// <summary>
    /// Key/value row under a tag through ID_TAG, whose value may hold up to 512 characters, more
    /// than the 45 allowed in device and instance settings.
    /// </summary>
    [Table("m_device_tag_details")]
    public class DeviceTagDetail
    {
        [Column(TypeName = "uint")]
        public long ID { get; set; }

        [Column(TypeName = "uint")]
        public long ID_TAG { get; set; }

        [Column(TypeName = "uint")]
        public long ID_DETAIL { get; set; }

        [Required]
        [StringLength(45)]
        public string KEY1 { get; set; }

        [StringLength(512)]
        public string VALUESTRING { get; set; }

        [Column(TypeName = "uint")]
        public virtual DeviceTag DeviceTag { get; set; }
    }

    /// <summary>
    /// Unlike the other entities, the trigger ID is a uint, and its lower-case columns event_type,
    /// event_value, id_device and id_tag_event map to differently named properties.
    /// </summary>
    [Table("m_device_triggers")]
    public class DeviceTrigger
    {
        [Column(TypeName = "uint")]
        public uint ID { get; set; }

        public long ID_INSTANCE { get; set; }

        [Column("name")]
        public string Name { get; set; }
        
        [Column("event_type", TypeName = "uint")]
        public uint EventType { get; set; }

        [Column("event_value")]
        public string EventValue { get; set; }

        [Column("id_device", TypeName = "uint")]
        public uint EventDevice { get; set; }

        [Column("id_tag_event", TypeName = "uint")]
        public uint TagToExecute { get; set; }

        public virtual Instance Instance { get; set; }

    }

    /// <summary>
    /// Parent row for every entity here that carries an ID_INSTANCE, with NAME and DESCRIPTION both
    /// required and limited to 45 characters.
    /// </summary>
    [Table("m_instances")]
    public class Instance
    {
        [Column(TypeName = "uint")]
        public long ID { get; set; }

        [Required]
        [StringLength(45)]
        public string NAME { get; set; }

        [Required]
        [StringLength(45)]
        public string DESCRIPTION { get; set; }

        public virtual ICollection<DeviceTag> DeviceTags { get; set; }

        public virtual ICollection<DeviceTrigger> DeviceTriggers { get; set; }

        public virtual ICollection<Device> Devices { get; set; }

        public virtual ICollection<InstanceSetting> InstanceSettings { get; set; }
    }

    /// <summary>
    /// Rows written by AddOrUpdateSetting, which looks them up by KEY1 while ignoring case, so keys
    /// that differ only in case are treated as one.
    /// </summary>
    [Table("m_instance_settings")]
    public class InstanceSetting
    {
        [Column(TypeName = "uint")]
        public long ID { get; set; }

        [Column(TypeName = "uint")]
        public long ID_INSTANCE { get; set; }

        [Required]
        [StringLength(45)]
        public string KEY1 { get; set; }

        [StringLength(45)]
        public string VALUESTRING { get; set; }

        [Column(TypeName = "uint")]
        public virtual Instance Instance { get; set; }
    }
}
