/*
 * Inserts or updates an instance's key/value setting in the context without saving it, so the
 * caller decides when changes are persisted.
 */
using System.Linq;
using System;

namespace DeviceManagerDB
{
    public static class DeviceManagerContextExt
    {
        public static InstanceSetting AddOrUpdateSetting(this DeviceManagerContext ctx, IQueryable<InstanceSetting> cachedQuery, string key, string value, long instanceId)
        {
            // Keys match ordinal and case-insensitive, so a stored "PORT" is found when "Port" is
            // passed.
            var setting = cachedQuery.FirstOrDefault(x => StringComparer.OrdinalIgnoreCase.Compare(x.KEY1, key) == 0 );

            if (setting == null)
            {
                setting = new InstanceSetting
                {
                    ID_INSTANCE = instanceId,
                    KEY1 = key
                };

                ctx.InstanceSettings.Add(setting);
            }

            else
            {
                ctx.InstanceSettings.Update(setting);
            }

            // Set after either branch so the new and the existing setting both take the value.
            setting.VALUESTRING = value;

            return setting;
        }
    }
}
