using Microsoft.EntityFrameworkCore;
using System;

namespace DeviceManagerDB.Tests
{
    /// <summary>
    /// A database of its own for one test on the MariaDB server that DEVICEMANAGER_DB_CONNECTION
    /// names (this machine's by default), dropped at the end.
    /// </summary>
    public sealed class TestDatabase : IDisposable
    {
        public static readonly string ServerConnection = Environment.GetEnvironmentVariable("DEVICEMANAGER_DB_CONNECTION")
            ?? "Server=127.0.0.1;Port=3306;User ID=devicemanager;Password=devicemanager";

        private readonly string connection = ServerConnection + ";Database=devicemanager_test_" + Guid.NewGuid().ToString("N");

        public DeviceManagerContext NewContext()
        {
            var options = new DbContextOptionsBuilder<DeviceManagerContext>()
                .UseMySql(connection, ServerVersion.AutoDetect(connection))
                .Options;
            return new DeviceManagerContext(options);
        }

        public DeviceManagerContext NewCreatedContext()
        {
            var db = NewContext();
            Util.CheckAndCreateDBAsync(db);
            return db;
        }

        public void Dispose()
        {
            using var db = NewContext();
            db.Database.EnsureDeleted();
        }
    }
}
