using Microsoft.EntityFrameworkCore;
using System.Linq;

namespace DeviceManagerDB
{
    /// <summary>
    /// The Device Manager's database. The caller chooses the provider and connection through the
    /// options.
    /// </summary>
    public class DeviceManagerContext : DbContext
    {
        public DeviceManagerContext(DbContextOptions<DeviceManagerContext> options) : base(options)
        {
        }

        public DbSet<Device> Devices { get; set; }
        public DbSet<DeviceSetting> DeviceSettings { get; set; }
        public DbSet<DeviceStatus> DeviceStatuses { get; set; }
        public DbSet<DeviceTag> DeviceTags { get; set; }
        public DbSet<DeviceTagDetail> DeviceTagDetails { get; set; }
        public DbSet<DeviceTrigger> DeviceTriggers { get; set; }
        public DbSet<Instance> Instances { get; set; }
        public DbSet<InstanceSetting> InstanceSettings { get; set; }
        public DbSet<TableLastUpdate> TableLastUpdates { get; set; }

        protected override void OnModelCreating(ModelBuilder modelBuilder)
        {
            // The foreign keys are the ID_* columns, which EF's naming conventions don't find.
            modelBuilder.Entity<Device>().HasOne(x => x.Instance).WithMany(x => x.Devices).HasForeignKey(x => x.ID_INSTANCE);
            modelBuilder.Entity<DeviceSetting>().HasOne(x => x.Device).WithMany(x => x.DeviceSettings).HasForeignKey(x => x.ID_DEVICE);
            modelBuilder.Entity<DeviceTag>().HasOne(x => x.Instance).WithMany(x => x.DeviceTags).HasForeignKey(x => x.ID_INSTANCE);
            modelBuilder.Entity<DeviceTagDetail>().HasOne(x => x.DeviceTag).WithMany(x => x.DeviceTagDetails).HasForeignKey(x => x.ID_TAG);
            modelBuilder.Entity<DeviceTrigger>().HasOne(x => x.Instance).WithMany(x => x.DeviceTriggers).HasForeignKey(x => x.ID_INSTANCE);
            modelBuilder.Entity<InstanceSetting>().HasOne(x => x.Instance).WithMany(x => x.InstanceSettings).HasForeignKey(x => x.ID_INSTANCE);

            // "uint" is no MySQL/MariaDB type: the columns that name it are unsigned ints.
            foreach (var property in modelBuilder.Model.GetEntityTypes().SelectMany(x => x.GetProperties()))
            {
                if (property.GetColumnType() == "uint")
                    property.SetColumnType("int unsigned");
            }
        }
    }
}
