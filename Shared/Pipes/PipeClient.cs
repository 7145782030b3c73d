/*
 * Keeps a message-mode named pipe connection to a server on the local machine alive and raises an
 * event for each received message. RunReceiveLoopAsync drives it: it connects through
 * ConnectWithRetryAsync, reads whole messages, and on loss closes the stream and retries until its
 * token is cancelled. SendAsync, callable from other threads, writes to the current stream;
 * streamLock guards that reference and sendLock serializes writes. SetConnectionState reports each
 * connection change once.
 */
using System;
using System.IO;
using System.IO.Pipes;
using System.Text;
using System.Threading;
using System.Threading.Tasks;


namespace Shared.Pipes
{
    public sealed class PipeClient : IDisposable
    {
        private readonly string pipeName;
        private readonly Action<string> log;

        private NamedPipeClientStream? clientStream;
        /// <summary>
        /// SemaphoreSlim rather than lock, because the write is awaited while it is held.
        /// </summary>
        private readonly SemaphoreSlim sendLock = new(1, 1);
        /// <summary>
        /// Held only to read or swap clientStream, never across an await.
        /// </summary>
        private readonly object streamLock = new();

        /// <summary>
        /// Last state reported through ConnectionStateChanged; IsConnected asks the stream instead.
        /// </summary>
        private volatile bool isConnected;

        public event EventHandler<bool>? ConnectionStateChanged;
        public event EventHandler<string>? MessageReceived;

        public PipeClient(string pipeName, Action<string> log)
        {
            this.pipeName = pipeName;
            this.log = log;
        }

        public bool IsConnected
        {
            get
            {
                lock (streamLock)
                    return clientStream != null && clientStream.IsConnected;
            }
        }

        /// <summary>
        /// Returns once connected or when cancelled, so callers must check IsConnected afterwards.
        /// If ct fires during a retry delay, Task.Delay throws out of the catch block and the
        /// caller's cancellation handler ends its loop.
        /// </summary>
        private async Task ConnectWithRetryAsync(CancellationToken ct)
        {
            while (!ct.IsCancellationRequested)
            {
                if (IsConnected)
                    return;

                try
                {
                    SafeCloseClient();

                    NamedPipeClientStream stream = new(
                        ".",
                        pipeName,
                        PipeDirection.InOut,
                        PipeOptions.Asynchronous);

                    // Published before connecting, so SafeCloseClient or Dispose on another thread
                    // can dispose it while ConnectAsync waits.
                    lock (streamLock)
                        clientStream = stream;

                    // Throws TimeoutException after 2000 ms without a server, which leads to the
                    // 700 ms retry below.
                    await stream.ConnectAsync(2000, ct).ConfigureAwait(false);

                    stream.ReadMode = PipeTransmissionMode.Message;
                    SetConnectionState(true);
                    log("Verbunden.");
                    break;
                }
                catch (TimeoutException)
                {
                    log("Server nicht erreichbar, Retry...");
                    await Task.Delay(700, ct).ConfigureAwait(false);
                }
                catch (OperationCanceledException)
                {
                    break;
                }
                catch (Exception ex)
                {
                    log("Client-Fehler: " + ex.Message);
                    await Task.Delay(1000, ct).ConfigureAwait(false);
                }
            }
        }

        /// <summary>
        /// Returns false for blank input, no connection or a failed write. Cancellation while
        /// waiting for sendLock throws instead.
        /// </summary>
        public async Task<bool> SendAsync(string message, CancellationToken ct)
        {
            if (string.IsNullOrWhiteSpace(message))
                return false;

            NamedPipeClientStream? stream;
            // Snapshot of the current stream. If it is disposed concurrently, the write fails and
            // is reported as false.
            lock (streamLock)
                stream = clientStream;

            if (stream == null || !stream.IsConnected)
            {
                log("-> (Drop, nicht verbunden) " + message);
                return false;
            }

            await sendLock.WaitAsync(ct).ConfigureAwait(false);
            try
            {
                byte[] data = Encoding.UTF8.GetBytes(message);
                // One write per message, so in message mode the server receives it as a single
                // message.
                await stream.WriteAsync(data, 0, data.Length, ct).ConfigureAwait(false);
                await stream.FlushAsync(ct).ConfigureAwait(false);
                log("-> " + message);
                return true;
            }
            catch (Exception ex)
            {
                log("Senden fehlgeschlagen: " + ex.Message);
                return false;
            }
            finally
            {
                sendLock.Release();
            }
        }

        /// <summary>
        /// This is the only place that connects, so it must be running before SendAsync can
        /// succeed. An exception from a MessageReceived handler lands in the general catch and
        /// causes a reconnect.
        /// </summary>
        public async Task RunReceiveLoopAsync(CancellationToken ct)
        {
            while (!ct.IsCancellationRequested)
            {
                try
                {
                    if (!IsConnected)
                    {
                        await ConnectWithRetryAsync(ct).ConfigureAwait(false);
                        if (!IsConnected)
                        {
                            await Task.Delay(300, ct).ConfigureAwait(false);
                            continue;
                        }
                    }

                    NamedPipeClientStream stream;
                    lock (streamLock)
                        stream = clientStream!;

                    string? msg = await ReadMessageAsync(stream, ct).ConfigureAwait(false);
                    if (msg == null)
                    {
                        log("Verbindung verloren.");
                        SetConnectionState(false);
                        SafeCloseClient();
                        await Task.Delay(600, ct).ConfigureAwait(false);
                        continue;
                    }

                    log("<- " + msg);
                    OnMessageReceived(msg);
                }
                catch (OperationCanceledException)
                {
                    break;
                }
                catch (Exception ex)
                {
                    log("Receive-Fehler: " + ex.Message);
                    SafeCloseClient();
                    await Task.Delay(800, ct).ConfigureAwait(false);
                }
            }
        }

        private void SetConnectionState(bool connected)
        {
            if (isConnected == connected)
                return;

            isConnected = connected;
            ConnectionStateChanged?.Invoke(this, connected);
        }

        private void OnMessageReceived(string message)
        {
            MessageReceived?.Invoke(this, message);
        }

        /// <summary>
        /// Collects 4096-byte reads until IsMessageComplete, so a 10000-byte message takes three
        /// reads (4096, 4096, 1808). Decoding the joined bytes once keeps UTF-8 characters that are
        /// split across reads intact. A zero-byte read drops any partial data and returns null.
        /// </summary>
        private static async Task<string?> ReadMessageAsync(NamedPipeClientStream stream, CancellationToken ct)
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

        private void SafeCloseClient()
        {
            // Reports the disconnect before disposing. The event fires only if the last reported
            // state was connected.
            SetConnectionState(false);
            lock (streamLock)
            {
                try { clientStream?.Dispose(); } catch { }
                clientStream = null;
            }
        }

        public void Dispose()
        {
            // Does not cancel RunReceiveLoopAsync. Cancel its token first, or the loop can open a
            // new stream afterwards.
            SafeCloseClient();
            sendLock.Dispose();
        }
    }
}
