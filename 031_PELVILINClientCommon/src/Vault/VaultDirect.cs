/*
 * Base for direct vault access, holding the vault's ID, name and root path. It also has a factory
 * that builds a configured accessor from the cached server vault info and returns null for any
 * vault type but AWS.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Core.Objects;

namespace PELVILIN.Client.Common.Vault
{
    public abstract class VaultDirect
    {
        public long VaultId { get; set; }
        public string VaultName { get; set; }
        public string VaultPath { get; set; }

        public static IVaultDirect GetVaultDirect()
        {

            if (ICServerInfo.VaultInfo.VaultType == (int)VaultType.AWS)
            {
                AWSS3Direct aws = new AWSS3Direct();
                aws.SetInfo(ICServerInfo.VaultInfo);
                return aws;
            }


            return null;
        }
    }

}
