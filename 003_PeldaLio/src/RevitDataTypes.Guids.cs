/*
 * Looks up the GUID stored as text for a numeric data type code, returned parsed or raw.
 */
using System;

namespace PeldaLio {
    public partial class RevitDataTypes {
        public static Guid GetGuid(uint dataType)
        {
            // The stored text is parsed into a new Guid on every call.
            return new Guid(s_RDTtoGUID[dataType]);
        }

        public static string GetGuidText(uint dataType)
        {
            return s_RDTtoGUID[dataType];
        }
    }
}
