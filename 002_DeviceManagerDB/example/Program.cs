using DeviceManagerDB;
using Microsoft.EntityFrameworkCore;
using System;
using System.Linq;

// Creates the Device Manager schema, adds an instance and a device with settings, and prints what
// it reads back. The connection comes from DEVICEMANAGER_DB_CONNECTION (this machine's MariaDB
// by default) and the database from the first argument.
var server = Environment.GetEnvironmentVariable("DEVICEMANAGER_DB_CONNECTION")
    ?? "Server=127.0.0.1;Port=3306;User ID=devicemanager;Password=devicemanager";
var connection = server + ";Database=" + (args.Length > 0 ? args[0] : "devicemanager_example");
var options = new DbContextOptionsBuilder<DeviceManagerContext>()
    .UseMySql(connection, ServerVersion.AutoDetect(connection))
    .Options;

using (var db = new DeviceManagerContext(options))
{
    Util.CheckAndCreateDBAsync(db);
    var instance = new Instance { NAME = "Example", DESCRIPTION = "example instance" };
    var device = new Device { NAME = "processor " + DateTime.Now.ToString("s"), Instance = instance };
    db.Devices.Add(device);
    db.SaveChanges();
    db.DeviceSettings.AddRange(
        Util.CreateDeviceSettings<string>("ADDRESS", "127.0.0.1", device.ID),
        Util.CreateDeviceSettings<long>("PORT", 61408L, device.ID),
        Util.CreateDeviceSettings<float>("GAIN", 7.5f, device.ID));
    db.SaveChanges();
    Console.WriteLine("instance " + Util.GetInstanceId("example", db) + ", device " + device.ID);
}

using (var db = new DeviceManagerContext(options))
{
    var device = db.Devices.Include(x => x.DeviceSettings).OrderBy(x => x.ID).Last();
    Console.WriteLine(device.NAME + ": ADDRESS=" + Util.GetDeviceSettingsKeyValue<string>("ADDRESS", device.DeviceSettings)
        + " PORT=" + Util.GetDeviceSettingsKeyValue<long?>("PORT", device.DeviceSettings)
        + " GAIN=" + Util.GetDeviceSettingsKeyValue<float>("GAIN", device.DeviceSettings));
}
