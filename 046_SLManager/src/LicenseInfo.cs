/*
 * Holds one license record and converts it to and from a fixed 100-byte block whose layout is set
 * by the offset constants. A record is built from a CLicenseInfo, parsed from a byte array, or
 * refreshed from server data through UpdateFromServer. ExportToByteArray writes it back at the
 * same offsets the byte constructor reads from. When a checked-out record is parsed and its end
 * time has passed, it becomes free again, and StatusName gives the display text for the current
 * use type.
 */
using System;
using System.Runtime.InteropServices;
using PELVILIN.Core.Objects;

namespace SLManager
{
    class LicenseInfo
    {
        /// <summary>
        /// Each index is the previous index plus the previous length: name size 0, name 1–50,
        /// version 51–52, expiration date 53–58, seats 59–60, allow checkout 61, max checkout days
        /// 62–63, start time 64–69, end time 70–75, use type 76, use count 77 and reserved 78–99,
        /// which is 100 bytes in all.
        /// </summary>
        private const int LI_INDEX_NAME_SIZE = (0),            LI_LENGTH_NAME_SIAZE = (1);
        private const int LI_INDEX_NAME = (1),                 LI_LENGTH_NAME = (50);
        private const int LI_INDEX_VERSION = (LI_INDEX_NAME + LI_LENGTH_NAME), 
                                                               LI_LENGTH_VERSION = (2);
        private const int LI_INDEX_EXP_DATE = (LI_INDEX_VERSION + LI_LENGTH_VERSION), 
                                                               LI_LENGTH_DATE = (6);
        private const int LI_INDEX_SEATS = (LI_INDEX_EXP_DATE + LI_LENGTH_DATE), 
                                                               LI_LENGTH_SEATS = (2);
        private const int LI_INDEX_ALLOW_CHECKOUT = (LI_INDEX_SEATS + LI_LENGTH_SEATS), 
                                                               LI_LENGTH_BOOLEAN = (1);
        private const int LI_INDEX_MAX_CHECKOUT_DAY = (LI_INDEX_ALLOW_CHECKOUT + LI_LENGTH_BOOLEAN), 
                                                               LI_LENGTH_MAX_CHECKOUT_DAY = (2);
        private const int LI_INDEX_START_TIME = (LI_INDEX_MAX_CHECKOUT_DAY + LI_LENGTH_MAX_CHECKOUT_DAY);

        private const int LI_INDEX_END_TIME = (LI_INDEX_START_TIME + LI_LENGTH_DATE);

        private const int LI_INDEX_USE_TYPE = (LI_INDEX_END_TIME + LI_LENGTH_DATE), 
                                                               LI_LENGTH_USE_TYPE = (1);
        private const int LI_INDEX_USE_COUNT = (LI_INDEX_USE_TYPE + LI_LENGTH_USE_TYPE), 
                                                               LI_LENGTH_USE_COUNT = (1);
        private const int LI_INDEX_RESERVED = (LI_INDEX_USE_COUNT + LI_LENGTH_USE_COUNT), 
                                                               LI_LENGTH_RESERVED = (22);
        internal LicenseInfo() { }

        /// <summary>
        /// Copies the caller-supplied fields, while StartTime, EndTime and UseCount keep their
        /// defaults; the integer UseType is cast to LicenseUseType with no range check.
        /// </summary>
        internal LicenseInfo(CLicenseInfo sInfo)
        {
            Name = sInfo.Name;
            Version = sInfo.Version;
            ExpirationDate = sInfo.ExpirationDate;
            Seats = sInfo.Seats;
            AllowCheckout = sInfo.AllowCheckout;
            MaxCheckoutDays = sInfo.MaxCheckoutDays;
            UseType = (LicenseUseType)sInfo.UseType;
        }

        /// <summary>
        /// Reads each field at its fixed offset in the layout above; StartTime and the reserved
        /// bytes are not read.
        /// </summary>
        internal LicenseInfo(byte[] file)
        {
            // The first byte holds the name length, and anything above 50 is cut to 50 so the name
            // never runs into the version field; a stored 80, for example, reads only 50
            // characters.
            int nLength = (int)SydatoSafeUtils.GetIntFromBytes(file, LI_INDEX_NAME_SIZE, LI_LENGTH_NAME_SIAZE);
            if ((nLength > LI_LENGTH_NAME))
            {
                nLength = LI_LENGTH_NAME;
            }
            Name = SydatoSafeUtils.GetASCIIStringFromBytes(file, LI_INDEX_NAME, nLength);
            Version = (int)SydatoSafeUtils.GetIntFromBytes(file, LI_INDEX_VERSION, LI_LENGTH_VERSION);
            ExpirationDate = SydatoSafeUtils.GetDateFromBytes(file, LI_INDEX_EXP_DATE, LI_LENGTH_DATE);
            Seats = (int)SydatoSafeUtils.GetIntFromBytes(file, LI_INDEX_SEATS, LI_LENGTH_SEATS);
            AllowCheckout = (SydatoSafeUtils.GetIntFromBytes(file, LI_INDEX_ALLOW_CHECKOUT, LI_LENGTH_BOOLEAN) != 0);
            MaxCheckoutDays = (int)SydatoSafeUtils.GetIntFromBytes(file, LI_INDEX_MAX_CHECKOUT_DAY, LI_LENGTH_MAX_CHECKOUT_DAY);
            UseType = (LicenseUseType)SydatoSafeUtils.GetIntFromBytes(file, LI_INDEX_USE_TYPE, LI_LENGTH_USE_TYPE);
           
            // Only checked-out records read the stored end time, and once it is earlier than the
            // local clock the record becomes Free, so StatusName reports Available.
            if (UseType == LicenseUseType.Checkout)
            {
                EndTime = SydatoSafeUtils.GetDateTimeFromBytes(file, LI_INDEX_END_TIME, LI_LENGTH_DATE);
                if (EndTime < DateTime.Now)
                {
                    UseType = LicenseUseType.Free;
                }
            }
            UseCount = (int)SydatoSafeUtils.GetIntFromBytes(file, LI_INDEX_USE_COUNT, LI_LENGTH_USE_COUNT); 
        }

        internal string Name { get; set; }

        internal int Version { get; set; }

        internal DateTime ExpirationDate { get; set; }
        
        internal int Seats { get; set; }
        
        internal bool AllowCheckout { get; set; }

        internal int MaxCheckoutDays { get; set; }

        internal LicenseUseType UseType { get; set; }

        internal DateTime StartTime { get; set; }

        internal DateTime EndTime { get; set; }

        internal int UseCount { get; set; }

        /// <summary>
        /// Maps the use type to display text; any value outside the four handled cases gives an
        /// empty string.
        /// </summary>
        internal string StatusName
        {
            get
            {
                switch (UseType)
                {
                    case LicenseUseType.Free:
                        {
                            return "Available";
                        }
                    case LicenseUseType.Online:
                        {
                            return "In Use";
                        }
                    case LicenseUseType.Checkout:
                        {
                            return "Checked Out";
                        }
                    case LicenseUseType.Reserve:
                        {
                            return "Reserved";
                        }
                    default:
                        {
                            return string.Empty;
                        }
                }
            }
        }

        /// <summary>
        /// Writes the fields into a new zero-filled 100-byte array at the offsets the byte
        /// constructor reads from.
        /// </summary>
        internal byte[] ExportToByteArray()
        {
            byte[] file = new byte[100];

            // The name is copied starting at offset 0, the name-size slot, rather than at the name
            // index used for the other fields; the helper is given the 50-byte name length and the
            // 1-byte size length.
            byte[] bytes = SydatoSafeUtils.GetBytesFromString(Name, LI_LENGTH_NAME, LI_LENGTH_NAME_SIAZE);
            // If a helper returns null or an empty array, the field is skipped and its bytes stay
            // zero; the same check guards each field below.
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, 0, bytes.Length);
            }
            
            bytes = SydatoSafeUtils.GetBytesFromInt((int)Version, LI_LENGTH_VERSION);
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_VERSION, bytes.Length);
            }
            
            bytes = SydatoSafeUtils.GetBytesFromDate(ExpirationDate);
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_EXP_DATE, bytes.Length);
            }
            
            bytes = SydatoSafeUtils.GetBytesFromInt((int)Seats, LI_LENGTH_SEATS);
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_SEATS, bytes.Length);
            }
            
            // The flag fills the single byte at offset 61 and is written directly instead of
            // copied.
            file[LI_INDEX_ALLOW_CHECKOUT] = SydatoSafeUtils.GetByteFromBoolean(AllowCheckout);

            bytes = SydatoSafeUtils.GetBytesFromInt((int)MaxCheckoutDays, LI_LENGTH_MAX_CHECKOUT_DAY);
            if (bytes!=null && bytes.Length>0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_MAX_CHECKOUT_DAY, bytes.Length);
            }
            
            bytes = SydatoSafeUtils.GetBytesFromDate(StartTime);
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_START_TIME, bytes.Length);
            }
            
            bytes = SydatoSafeUtils.GetBytesFromDate(EndTime);
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_END_TIME, bytes.Length);
            }
           
            bytes = SydatoSafeUtils.GetBytesFromInt((int)UseType, LI_LENGTH_USE_TYPE);
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_USE_TYPE, bytes.Length);
            }

            bytes = SydatoSafeUtils.GetBytesFromInt((int)UseCount, LI_LENGTH_USE_COUNT);
            if (bytes != null && bytes.Length > 0)
            {
                Array.Copy(bytes, 0, file, LI_INDEX_USE_COUNT, bytes.Length);
            }
            
            // Bytes 78 to 99 are never written, so the reserved area stays zero.
            return file;
        }

        /// <summary>
        /// Applies server values only when the server record is non-null and its name matches this
        /// one ignoring case; otherwise nothing changes and false is returned, and the name itself
        /// is never overwritten.
        /// </summary>
        internal bool UpdateFromServer(CLicenseInfo server)
            {
            if ((server != null) && (string.Compare(Name, server.Name, true) == 0))
                {            
                    Version = server.Version;
                    ExpirationDate = server.ExpirationDate;
                    Seats = server.Seats;
                    AllowCheckout = server.AllowCheckout;
                    MaxCheckoutDays = server.MaxCheckoutDays;                   
                    UseType = (LicenseUseType)server.UseType;
                    // The use counter is kept only while the license is online, and any other use
                    // type resets it to 0.
                    if (UseType != LicenseUseType.Online)
                    {
                        UseCount = 0;
                    }

                    // A positive day count opens a window starting now, so 30 gives an EndTime 30
                    // days after the current time; zero or less sets both times to MinValue, which
                    // OnlineUtils.IsValidDate treats as no date.
                    if (server.OperationDays > 0)
                    {
                        StartTime = DateTime.Now;
                        EndTime = StartTime.AddDays(server.OperationDays);
                    }
                    else
                    {
                        StartTime = DateTime.MinValue;
                        EndTime = DateTime.MinValue;
                    }

                    return true;
                }
                return false;
        }
    }
}
