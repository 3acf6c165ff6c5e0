namespace SYDATO.EB.Interop
{
    /// <summary>
    /// The types that the declarations of this namespace name and no copy declares. No caller uses
    /// a member of them, so they have none.
    /// </summary>
    public interface ICxTransaction
    {
    }

    public interface ICxCmdAccount
    {
    }

    public interface ICxSession
    {
    }

    public interface ICxMessage
    {
    }

    public interface ICxDbObject
    {
    }

    public enum CXEXESTATE
    {
    }

    public enum CXMSGSTATE
    {
    }

    public enum CXCMDENDDETAIL
    {
    }

    public enum CXMSGRET
    {
    }
}
