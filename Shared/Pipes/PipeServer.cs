/*
 * Hosts a single-instance, message-mode named pipe and serves one client at a time. RunAsync
 * loops: it disposes the old instance, creates a new one and waits for a client, then
 * ServeClientAsync reads messages and raises MessageReceived until the client leaves. The cycle
 * repeats until the token is cancelled. SendAsync writes to the connected client from any thread,
 * serialized by sendLock, and drops messages when no client is connected.
 */
using System;
using System.IO;
using System.IO.Pipes;
using System.Text;
using System.Threading;
using System.Threading.Tasks;


namespace Shared.Pipes
{
    public sealed class PipeServer : IDisposable
    {
        private readonly string pipeName;
        private readonly Action<string> log;

        private NamedPipeServerStream? serverStream;
        private readonly SemaphoreSlim sendLock = new(1, 1);
        private readonly object streamLock = new();

        private volatile bool isConnected;

        public event EventHandler<bool>? ConnectionStateChanged;
        public event EventHandler<string>? MessageReceived;

        public PipeServer(string pipeName, Action<string> log)
        {
            this.pipeName = pipeName;
            this.log = log;
        }

        public bool IsClientConnected
        {
            get
            {
                lock (streamLock)
                    return serverStream != null && serverStream.IsConnected;
            }
        }

        public async Task RunAsync(CancellationToken ct)
        {
            while (!ct.IsCancellationRequested)
            {
                try
                {
                    // Only one instance is allowed, so the previous one must be disposed before
                    // the constructor below can create another for the same name.
                    SafeCloseServer();

                    NamedPipeServerStream stream = new(
                        pipeName,
                        PipeDirection.InOut,
                        1,
                        PipeTransmissionMode.Message,
                        PipeOptions.Asynchronous);

                    lock (streamLock)
                        serverStream = stream;

                    log("Warte auf Client...");
                    // Cancellation here throws OperationCanceledException, which ends the loop.
                    await stream.WaitForConnectionAsync(ct).ConfigureAwait(false);

                    stream.ReadMode = PipeTransmissionMode.Message;
                    SetConnectionState(true);
                    log("Client verbunden.");

                    // Returns when the client disconnects. An exception from a read or from a
                    // MessageReceived handler goes to the catch below, which logs, waits 500 ms
                    // and starts over.
                    await ServeClientAsync(stream, ct).ConfigureAwait(false);
                }
                catch (OperationCanceledException)
                {
                    break;
                }
                catch (Exception ex)
                {
                    log("Server-Fehler: " + ex.Message);
                    await Task.Delay(500, ct).ConfigureAwait(false);
                }
            }
        }

        /// <summary>
        /// This check only decides whether to log a drop. SafeWriteAsync takes its own snapshot,
        /// since the client can leave in between.
        /// </summary>
        public async Task<bool> SendAsync(string message, CancellationToken ct)
        {
            if (string.IsNullOrWhiteSpace(message))
                return false;

            if (!IsClientConnected)
            {
                log("-> (Drop, kein Client) " + message);
                return false;
            }

            bool ok = await SafeWriteAsync(message, ct).ConfigureAwait(false);
            if (ok)
                log("-> " + message);

            return ok;
        }

        private async Task ServeClientAsync(NamedPipeServerStream stream, CancellationToken ct)
        {
            // If IsConnected turns false without a zero-byte read, the method returns without
            // reporting; the SafeCloseServer at the top of RunAsync reports the disconnect
            // instead.
            while (!ct.IsCancellationRequested && stream.IsConnected)
            {
                string? message = await ReadMessageAsync(stream, ct).ConfigureAwait(false);

                if (message == null)
                {
                    log("Client getrennt.");
                    SetConnectionState(false);
                    return;
                }

                log("<- " + message);
                OnMessageReceived(message);
            }
        }

        private void SetConnectionState(bool connected)
        {
            // Fires ConnectionStateChanged only on an actual change, so repeated false calls raise
            // no event.
            if (isConnected == connected)
                return;

            isConnected = connected;
            ConnectionStateChanged?.Invoke(this, connected);
        }

        private void OnMessageReceived(string message)
        {
            MessageReceived?.Invoke(this, message);
        }

        private async Task<bool> SafeWriteAsync(string message, CancellationToken ct)
        {
            NamedPipeServerStream? stream;
            lock (streamLock)
                stream = serverStream;

            if (stream == null || !stream.IsConnected)
                return false;

            // Waiting for the lock happens outside the try, so cancellation there throws. Any
            // failure during the write returns false, cancellation included.
            await sendLock.WaitAsync(ct).ConfigureAwait(false);
            try
            {
                byte[] data = Encoding.UTF8.GetBytes(message);
                await stream.WriteAsync(data, 0, data.Length, ct).ConfigureAwait(false);
                await stream.FlushAsync(ct).ConfigureAwait(false);
                return true;
            }
            catch
            {
                return false;
            }
            finally
            {
                sendLock.Release();
            }
        }

        /// <summary>
        /// Same framing as the client: 4096-byte reads are joined until IsMessageComplete and
        /// decoded once as UTF-8, with null on a zero-byte read.
        /// </summary>
        private static async Task<string?> ReadMessageAsync(NamedPipeServerStream stream, CancellationToken ct)
        {
            byte[] buffer = new byte[4096];
            using var ms = new MemoryStream();

            while (true)
            {
                int read = await stream.ReadAsync(buffer, 0, buffer.Length, ct).ConfigureAwait(false);
                if (read == 0)
                    return null;

                ms.Write(buffer, 0, read);

                if (stream.IsMessageComplete)
                    break;
            }

            return Encoding.UTF8.GetString(ms.ToArray());
        }

        private void SafeCloseServer()
        {
            SetConnectionState(false);
            lock (streamLock)
            {
                try { serverStream?.Dispose(); } catch { }
                serverStream = null;
            }
        }

        public void Dispose()
        {
            // Does not stop RunAsync. Cancel its token first, or the loop creates a new instance.
            SafeCloseServer();
            sendLock.Dispose();
        }
    }
}
