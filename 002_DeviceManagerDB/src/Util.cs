/*
 * Static helpers for the device database. They turn typed values into DeviceSetting rows stored as
 * text, read those values back by key from settings or from grouped tag details, look up an
 * instance id by name, and create the schema. Values always travel through VALUESTRING as strings,
 * so a writer and a reader must agree on the type argument and on the current culture's number
 * format. Key lookups take the first match in the collection's enumeration order.
 * CheckAndCreateDBAsync runs Entity Framework's creation first and then raw MySQL-style DDL for
 * the tables the code needs.
 */
using Microsoft.EntityFrameworkCore;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;
using System.Text;

namespace DeviceManagerDB
{
    public static class Util
    {
        /// <summary>
        /// Builds an unsaved DeviceSetting for one device, with the value written as text according
        /// to T. A null value, or a T other than string, long or float, leaves VALUESTRING unset.
        /// The string branch casts directly, so passing a non-string value with T as string throws
        /// InvalidCastException.
        /// </summary>
        public static DeviceSetting CreateDeviceSettings<T>(string key, object value,long idDevice)
        {
            var devSetValue = new DeviceSetting();

            devSetValue.ID_DEVICE = idDevice;

            devSetValue.KEY1 = key;

            if (value != null)
            {
                if(typeof(T) == typeof(string))
                {
                    devSetValue.VALUESTRING = (string)value;
                }

                if (typeof(T) == typeof(long))
                {
                    // Convert.ToInt64 accepts any convertible input, so the int 7 and the string
                    // "7" both become "7". A string that is not an integer throws FormatException.
                    devSetValue.VALUESTRING = Convert.ToInt64(value).ToString();
                }
                if (typeof(T) == typeof(float))
                {
                    // Passing through decimal keeps about seven significant digits of the float.
                    // ToString uses the current culture, so 2.5f becomes "2.5" or "2,5" depending
                    // on it.
                    devSetValue.VALUESTRING = Convert.ToDecimal(Convert.ToSingle(value)).ToString();
                }
            }

            return devSetValue;
        }

        /// <summary>
        /// Reads the first setting whose KEY1 equals the key exactly and converts its text
        /// according to T. T must be string, long? or float; any other T leaves a plain object in
        /// value, and the final cast throws InvalidCastException.
        /// </summary>
        public static T GetDeviceSettingsKeyValue<T>(string key, ICollection<DeviceSetting> dev)
        {
            object value = new object();

            if (typeof(T) == typeof(string))
            {
                // With no matching key, FirstOrDefault yields null, so a string T returns null.
                value = dev
                .Where(x => x.KEY1 == key)
                .Select(x => x.VALUESTRING)
                .FirstOrDefault();
            }
            if (typeof(T) == typeof(long?))
            {
                var textValue = dev
                .Where(x => x.KEY1 == key)
                .Select(x => x.VALUESTRING)
                .FirstOrDefault();

                // Convert.ToInt64 turns a missing value (null text) into 0, so this long? result
                // is never null. Non-numeric text throws FormatException.
                value = Convert.ToInt64(textValue);
            }
            if (typeof(T) == typeof(float))
            {
                var textValue = dev
                .Where(x => x.KEY1 == key)
                .Select(x => x.VALUESTRING)
                .FirstOrDefault();

                // A missing key gives 0 here as well. Parsing uses the current culture, just as
                // the writer's ToString does, so "2,5" reads correctly only under a culture with a
                // comma separator.
                value = (float)Convert.ToDecimal(textValue);
            }

            return (T)value;
        }

        /// <summary>
        /// Same lookup as the overload below, with 0 as the fallback.
        /// </summary>
        public static long GetDeviceTagDetailAsLong(string key, IGrouping<long, DeviceTagDetail> dev)
        {
            return GetDeviceTagDetailAsLong(key, dev, 0);
        }

        /// <summary>
        /// Parses the first matching tag detail's text as a long. A missing key (null text),
        /// non-numeric text or a value outside long's range makes TryParse fail and yields def. For
        /// example, "42" gives 42, while "4.2" gives def.
        /// </summary>
        public static long GetDeviceTagDetailAsLong(string key, IGrouping<long, DeviceTagDetail> dev, long def)
        {
            var textValue = dev
            .Where(x => x.KEY1 == key)
            .Select(x => x.VALUESTRING)
            .FirstOrDefault();

            long res;
            if (!long.TryParse(textValue, out res))
                res = def;
            return res;
        }

        /// <summary>
        /// Same lookup as GetDeviceSettingsKeyValue, applied to one group of tag details. It has
        /// the same allowed T values, returns 0 for missing numbers and throws the same exceptions.
        /// </summary>
        public static T GetDeviceTagDetailKeyValue<T>(string key, IGrouping<long, DeviceTagDetail> dev)
        {
            object value = new object();

            if (typeof(T) == typeof(string))
            {
                value = dev
                .Where(x => x.KEY1 == key)
                .Select(x => x.VALUESTRING)
                .FirstOrDefault();
            }
            if (typeof(T) == typeof(long?))
            {
                var textValue = dev
                .Where(x => x.KEY1 == key)
                .Select(x => x.VALUESTRING)
                .FirstOrDefault();

                value = Convert.ToInt64(textValue);
            }
            if (typeof(T) == typeof(float))
            {
                var textValue = dev
                .Where(x => x.KEY1 == key)
                .Select(x => x.VALUESTRING)
                .FirstOrDefault();

                value = (float)Convert.ToDecimal(textValue);
            }

            return (T)value;
        }

        /// <summary>
        /// Finds the instance by name ignoring case: the comparison becomes an SQL equality on NAME,
        /// which the column's case-insensitive collation decides.
        /// </summary>
        public static long GetInstanceId(string instanceName,DeviceManagerContext db)
        {
            var inst = db
                .Instances.Where(x => StringComparer.OrdinalIgnoreCase.Compare(x.NAME, instanceName) == 0)
                .FirstOrDefault();

            // When no instance matches, the method prints the name and ends the whole process with
            // exit code -1, so a caller never receives a value for an unknown instance.
            if (inst == null)
            {
                Console.WriteLine("instanza non trovata: " + instanceName);
                Environment.Exit(-1);
            }

            return inst.ID;
        }

        /// <summary>
        /// Runs synchronously. Any error from EnsureCreated is discarded, so the DDL below runs in
        /// every case.
        /// </summary>
        public static void CheckAndCreateDBAsync(DbContext db)
        {
            try
            {
                db.Database.EnsureCreated();
            }
            catch (Exception)
            {
            }

            try
            {
                StringBuilder sqlDDLTables = new StringBuilder("");

                sqlDDLTables.AppendLine("");
                // Every table uses CREATE TABLE IF NOT EXISTS, so a rerun leaves existing tables,
                // their columns and their data unchanged.
                sqlDDLTables.AppendLine("CREATE TABLE  IF NOT EXISTS categories (");
                sqlDDLTables.AppendLine(" ID  int(10)  NOT NULL AUTO_INCREMENT,");
                sqlDDLTables.AppendLine(" NAME  varchar(128) NOT NULL,");
                sqlDDLTables.AppendLine(" PRIMARY KEY (ID),");
                sqlDDLTables.AppendLine(" KEY fk_categories_id (NAME)");
                sqlDDLTables.AppendLine(") ENGINE=InnoDB DEFAULT CHARSET=latin1;");
                sqlDDLTables.AppendLine("");

                sqlDDLTables.AppendLine("CREATE TABLE IF NOT EXISTS device_metadatas (");
                sqlDDLTables.AppendLine("  ID int(10) NOT NULL AUTO_INCREMENT,");
                sqlDDLTables.AppendLine("  ID_DEVICE int(10) NOT NULL,");
                sqlDDLTables.AppendLine("  KEY1 varchar(255) NOT NULL,");
                sqlDDLTables.AppendLine("  VALUESTRING varchar(255) NOT NULL,");
                sqlDDLTables.AppendLine("  PRIMARY KEY(ID),");
                sqlDDLTables.AppendLine("  KEY devices_metadatas_ibfk_1(ID_DEVICE)");
                sqlDDLTables.AppendLine(") ENGINE = InnoDB DEFAULT CHARSET = latin1;");
                sqlDDLTables.AppendLine("");

                sqlDDLTables.AppendLine("CREATE TABLE IF NOT EXISTS device_settings (");
                sqlDDLTables.AppendLine("  ID int(10) NOT NULL AUTO_INCREMENT,");
                sqlDDLTables.AppendLine("  ID_DEVICE int(10) NOT NULL,");
                // KEY1 and VALUESTRING here use utf8mb4_bin, so comparisons on them are byte-exact
                // and case-sensitive. Together with the unique key on (ID_DEVICE, KEY1), one
                // device can hold "Port" and "port" as separate settings but never two rows with
                // an identical key.
                sqlDDLTables.AppendLine("  KEY1 varchar(255) CHARACTER SET utf8mb4 COLLATE utf8mb4_bin NOT NULL,");
                sqlDDLTables.AppendLine("  VALUESTRING varchar(255) CHARACTER SET utf8mb4 COLLATE utf8mb4_bin NOT NULL,");
                sqlDDLTables.AppendLine("  PRIMARY KEY (ID),");
                sqlDDLTables.AppendLine("  UNIQUE KEY idx_unique_device_settings (ID_DEVICE,KEY1),");
                sqlDDLTables.AppendLine("  KEY certificates_ibfk_1 (ID_DEVICE)");
                sqlDDLTables.AppendLine(") ENGINE=InnoDB DEFAULT CHARSET=latin1;");
                sqlDDLTables.AppendLine("");


                sqlDDLTables.AppendLine("CREATE TABLE IF NOT EXISTS devicetagdetails (");
                sqlDDLTables.AppendLine("  ID int(10) NOT NULL AUTO_INCREMENT,");
                sqlDDLTables.AppendLine("  ID_DEVICETAGS int(10) NOT NULL,");
                sqlDDLTables.AppendLine("  KEY1 varchar(255) NOT NULL,");
                sqlDDLTables.AppendLine("  VALUESTRING varchar(255) NOT NULL,");
                sqlDDLTables.AppendLine("  PRIMARY KEY(ID),");
                sqlDDLTables.AppendLine("KEY devicetagdetails_ibfk_1(ID_DEVICETAGS)");
                sqlDDLTables.AppendLine(") ENGINE = InnoDB DEFAULT CHARSET = latin1;");
                sqlDDLTables.AppendLine("");

                sqlDDLTables.AppendLine("CREATE TABLE IF NOT EXISTS  devicetags (");
                sqlDDLTables.AppendLine("  ID int(10) NOT NULL AUTO_INCREMENT,");
                sqlDDLTables.AppendLine("  ID_DEVICE int(10) NOT NULL,");
                sqlDDLTables.AppendLine("  CREATIONDATE datetime NOT NULL,");
                sqlDDLTables.AppendLine("  ID_USER int(10) NOT NULL,");
                sqlDDLTables.AppendLine("  PRIMARY KEY (ID),");
                sqlDDLTables.AppendLine("  KEY devicetags_ibfk_1 (ID_DEVICE)");
                sqlDDLTables.AppendLine(") ENGINE=InnoDB DEFAULT CHARSET=latin1;");
                sqlDDLTables.AppendLine("");

                // All statements go in one call; a failure stops the rest and reaches the caller.
                db.Database.ExecuteSqlRaw(sqlDDLTables.ToString());
            } catch (Exception)
            {
                throw;
            }
        }
    }
}
