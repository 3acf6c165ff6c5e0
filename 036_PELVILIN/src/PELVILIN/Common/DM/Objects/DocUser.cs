/*
 * Holds a user's identity, company, session token and options, plus the user's rights as a list of
 * IDName entries.
 */
using System.Collections.Generic;

namespace PELVILIN.Common.DM.Objects
{
    public class DocUser
    {
        public List<IDName> Rights { get; set; } = new List<IDName>();

        public DocUser() { }

        public string UserId { get; set; }
        public string Login { get; set; }
        public string Password { get; set; }
        public int UserType { get; set; }
        public string CompanyId { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        /// <summary>
        /// Joins the two names with one space. A null part adds nothing, so with only LastName set
        /// the result begins with a space.
        /// </summary>
        public string FullName
        {
            get
            {
                return FirstName + " " + LastName;
            }
        }
        public string Token { get; set; }
        public bool UseTimeZone { get; set; }
        public bool AllowDirectVault { get; set; }
        public string ClientSession { get; set; }

        public string UseCompanyId { get; set; }
        public bool Collaboration { get; set; }

        /// <summary>
        /// Returns UseCompanyId whenever it holds non-whitespace text and otherwise falls back to
        /// CompanyId, so a blank UseCompanyId never overrides the company.
        /// </summary>
        public string GetCompanyId()
        {
            if (!string.IsNullOrWhiteSpace(UseCompanyId))
            {
                return UseCompanyId;
            }
            return CompanyId;
        }

    }
}
