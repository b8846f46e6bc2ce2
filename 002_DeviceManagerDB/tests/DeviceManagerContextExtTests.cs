using System.Linq;
using Xunit;

namespace DeviceManagerDB.Tests
{
    public class DeviceManagerContextExtTests
    {
        [Fact]
        public void AddOrUpdateSetting_AddsThenUpdatesTheSameRowWhateverTheKeyCase()
        {
            using var testDb = new TestDatabase();
            using var db = testDb.NewCreatedContext();
            var instance = new Instance { NAME = "cinema", DESCRIPTION = "-" };
            db.Instances.Add(instance);
            db.SaveChanges();

            var added = db.AddOrUpdateSetting(db.InstanceSettings.ToList().AsQueryable(), "Language", "it", instance.ID);
            db.SaveChanges();
            var updated = db.AddOrUpdateSetting(db.InstanceSettings.ToList().AsQueryable(), "LANGUAGE", "en", instance.ID);
            db.SaveChanges();

            using var reread = testDb.NewContext();
            var row = reread.InstanceSettings.Single();
            Assert.Equal(added.ID, updated.ID);
            Assert.Equal(("Language", "en", instance.ID), (row.KEY1, row.VALUESTRING, row.ID_INSTANCE));
        }
    }
}
