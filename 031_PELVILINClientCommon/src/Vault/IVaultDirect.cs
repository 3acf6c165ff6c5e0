/*
 * Declares direct access to a file vault identified by id and name: reading, saving, copying and
 * deleting files by numeric file id, each offered in a blocking form and a Task-returning form.
 */
using System.Threading.Tasks;

namespace PELVILIN.Client.Common.Vault
{
    public interface IVaultDirect
    {
        long VaultId { get; set; }

        string VaultName { get; set; }

        byte[] GetFile(long fileId);

        Task<byte[]> GetFileAsync(long fileId);

        bool SaveFile(long fileId, byte[] file);

        Task<bool> SaveFileAsync(long fileId, byte[] file);

        bool CopyFile(long sourceId, long destinationId);

        Task<bool> CopyFileAsync(long sourceId, long destinationId);

        bool DeleteFile(long fileId);

        Task<bool> DeleteFileAsync(long fileId);

    }
}
