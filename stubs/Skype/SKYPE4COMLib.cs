// Stand-in for the types of Skype's COM API (SKYPE4COMLib) that the contacts interop names. The real
// API needs COM and a running Skype, which can't be had here, and no package serves it. The project
// only passes these types through, so they carry no members.
namespace SKYPE4COMLib
{
    public interface Call
    {
    }

    public interface Chat
    {
    }

    public interface User
    {
    }

    public interface UserCollection
    {
    }

    public enum TOnlineStatus
    {
    }

    public enum TCallStatus
    {
    }
}
