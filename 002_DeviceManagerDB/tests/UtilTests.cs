using Microsoft.EntityFrameworkCore;
using System;
using System.Collections.Generic;
using System.Linq;
using Xunit;

namespace DeviceManagerDB.Tests
{
    public class UtilTests
    {
        [Fact]
        public void CheckAndCreateDB_BuildsTheSchemaOnAnEmptyDatabaseAndRunsAgainWithoutHarm()
        {
            using var testDb = new TestDatabase();
            using (var db = testDb.NewCreatedContext())
            {
                db.Instances.Add(new Instance { NAME = "cinema", DESCRIPTION = "first" });
                db.SaveChanges();
            }

            using (var db = testDb.NewCreatedContext())
            {
                var tables = db.Database.SqlQueryRaw<string>(
                    "SELECT TABLE_NAME AS Value FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE()").ToList();
                Assert.Equal(new[]
                {
                    "categories", "device_metadatas", "device_settings", "devicetagdetails", "devicetags",
                    "m_device_settings", "m_device_tag_details", "m_device_tags", "m_device_triggers", "m_devices",
                    "m_instance_settings", "m_instances", "m_status", "table_last_update",
                }, tables.OrderBy(x => x, StringComparer.Ordinal));
                Assert.Equal("cinema", db.Instances.Single().NAME);
            }
        }

        [Fact]
        public void GetInstanceId_FindsTheInstanceIgnoringCase()
        {
            using var testDb = new TestDatabase();
            using var db = testDb.NewCreatedContext();
            db.Instances.Add(new Instance { NAME = "Other", DESCRIPTION = "-" });
            var instance = new Instance { NAME = "CinemaOne", DESCRIPTION = "-" };
            db.Instances.Add(instance);
            db.SaveChanges();

            Assert.Equal(instance.ID, Util.GetInstanceId("cinemaONE", db));
        }

        [Fact]
        public void DeviceSettings_StoreAndReadStringLongAndFloat()
        {
            using var testDb = new TestDatabase();
            long deviceId;
            using (var db = testDb.NewCreatedContext())
            {
                var device = new Device { NAME = "processor", Instance = new Instance { NAME = "cinema", DESCRIPTION = "-" } };
                db.Devices.Add(device);
                db.SaveChanges();
                deviceId = device.ID;
                db.DeviceSettings.AddRange(
                    Util.CreateDeviceSettings<string>("ADDRESS", "localhost", deviceId),
                    Util.CreateDeviceSettings<long>("PORT", 61408L, deviceId),
                    Util.CreateDeviceSettings<float>("GAIN", 1.1f, deviceId));
                db.SaveChanges();
            }

            using (var db = testDb.NewContext())
            {
                var settings = db.Devices.Include(x => x.DeviceSettings).Single(x => x.ID == deviceId).DeviceSettings;
                Assert.Equal("localhost", Util.GetDeviceSettingsKeyValue<string>("ADDRESS", settings));
                Assert.Equal(61408L, Util.GetDeviceSettingsKeyValue<long?>("PORT", settings));
                Assert.Equal(1.1f, Util.GetDeviceSettingsKeyValue<float>("GAIN", settings));
                Assert.Equal("1.1", settings.Single(x => x.KEY1 == "GAIN").VALUESTRING);
            }
        }

        [Fact]
        public void DeviceSettings_MissingNumbersReadZeroAndBadTextOrOtherTypesThrow()
        {
            var settings = new List<DeviceSetting> { Util.CreateDeviceSettings<string>("PORT", "abc", 1) };

            Assert.Null(Util.GetDeviceSettingsKeyValue<string>("NONE", settings));
            Assert.Equal(0L, Util.GetDeviceSettingsKeyValue<long?>("NONE", settings));
            Assert.Equal(0f, Util.GetDeviceSettingsKeyValue<float>("NONE", settings));
            Assert.Throws<FormatException>(() => Util.GetDeviceSettingsKeyValue<long?>("PORT", settings));
            Assert.Throws<InvalidCastException>(() => Util.GetDeviceSettingsKeyValue<int>("PORT", settings));
            Assert.Null(Util.CreateDeviceSettings<int>("PORT", 5, 1).VALUESTRING);
        }

        [Fact]
        public void TagDetails_ReadGroupedByTag()
        {
            using var testDb = new TestDatabase();
            using (var db = testDb.NewCreatedContext())
            {
                var instance = new Instance { NAME = "cinema", DESCRIPTION = "-" };
                db.DeviceTags.AddRange(
                    new DeviceTag
                    {
                        ID_UNIVERSAL = "T1", DESCRIPTION = "mute", ENABLED = true, Instance = instance,
                        DeviceTagDetails = new List<DeviceTagDetail>
                        {
                            new DeviceTagDetail { KEY1 = "VALUE", VALUESTRING = "12" },
                            new DeviceTagDetail { KEY1 = "NAME", VALUESTRING = "first" },
                        },
                    },
                    new DeviceTag
                    {
                        ID_UNIVERSAL = "T2", DESCRIPTION = "gain", ENABLED = true, Instance = instance,
                        DeviceTagDetails = new List<DeviceTagDetail>
                        {
                            new DeviceTagDetail { KEY1 = "VALUE", VALUESTRING = "abc" },
                            new DeviceTagDetail { KEY1 = "LEVEL", VALUESTRING = "2.5" },
                        },
                    });
                db.SaveChanges();
            }

            using (var db = testDb.NewContext())
            {
                var tags = db.DeviceTags.ToDictionary(x => x.ID_UNIVERSAL, x => x.ID);
                var groups = db.DeviceTagDetails.ToList().GroupBy(x => x.ID_TAG).ToDictionary(x => x.Key);
                var first = groups[tags["T1"]];
                var second = groups[tags["T2"]];

                Assert.Equal(12, Util.GetDeviceTagDetailAsLong("VALUE", first));
                Assert.Equal("first", Util.GetDeviceTagDetailKeyValue<string>("NAME", first));
                Assert.Equal(12L, Util.GetDeviceTagDetailKeyValue<long?>("VALUE", first));
                Assert.Equal(2.5f, Util.GetDeviceTagDetailKeyValue<float>("LEVEL", second));
                Assert.Equal(0, Util.GetDeviceTagDetailAsLong("VALUE", second));
                Assert.Equal(7, Util.GetDeviceTagDetailAsLong("NONE", second, 7));
            }
        }
    }
}
