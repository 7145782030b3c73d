/*
 * Declares one operation that takes a command string to send.
 */
namespace Shared
{
    public interface ISerialSend
    {
        void SendCommand(string Command);
    }
}
