using System;


namespace SLManager
{
    /// <summary>
    /// Licence data in the shape the server sends it. UseType stays a plain int and is cast to
    /// LicenseUseType by LicenseInfo without a range check. Only UpdateFromServer reads
    /// OperationDays.
    /// </summary>
    public class CLicenseInfo
    {
        public CLicenseInfo() { }
        
        /// <summary>
        /// The license name
        /// </summary>
        public string Name { get; set; }
        /// <summary>
        /// The license version
        /// </summary>
        public int Version { get; set; }
        /// <summary>
        /// The license expiration date
        /// </summary>
        public DateTime ExpirationDate { get; set; }
        /// <summary>
        /// The license seats
        /// </summary>
        public int Seats { get; set; }
        /// <summary>
        /// Whether check out is allowed or not
        /// </summary>
        public bool AllowCheckout { get; set; }
        /// <summary>
        /// The max checkout days allowed
        /// </summary>
        public int MaxCheckoutDays { get; set; }
        /// <summary>
        /// The license use type
        /// </summary>
        public int UseType { get; set; }
        /// <summary>
        /// The license operation days
        /// </summary>
        public int OperationDays { get; set; }

    }
}
