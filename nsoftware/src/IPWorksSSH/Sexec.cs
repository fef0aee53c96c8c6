// Stand-in for the Sexec component of the nsoftware.IPWorksSSH library, written from its callers in
// this repository only: just the members the VB program uses, implemented on SSH.NET (Renci.SshNet).
using System;
using System.Collections.Concurrent;
using System.ComponentModel;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Renci.SshNet;
using Renci.SshNet.Common;

namespace nsoftware.IPWorksSSH {
	public delegate void SexecSSHServerAuthenticationHandler(object sender, SexecSSHServerAuthenticationEventArgs e);
	public delegate void SexecStdoutHandler(object sender, SexecStdoutEventArgs e);

	/// <summary>Every failure of the component (connection, login, host key, SSH) reaches the caller as this.</summary>
	public class IPWorksSSHException : Exception {
		public IPWorksSSHException(string message) : base(message) {}
		public IPWorksSSHException(string message, Exception inner) : base(message, inner) {}
	}

	internal static class IPWSUtils {
		/// <summary>
		/// A null array maps to null. Otherwise the bytes are decoded as UTF-8, and invalid
		/// sequences become replacement characters instead of throwing.
		/// </summary>
		public static string ByteArrayToString(byte[] b) {
			return b == null ? null : Encoding.UTF8.GetString(b);
		}
	}

	/// <summary>
	/// Runs commands on an SSH server. Execute blocks; its events are raised on the thread that called
	/// Execute (SSH.NET's own threads only post work to that thread), or through InvokeThrough when that
	/// object says an Invoke is required from the calling thread.
	/// </summary>
	public class Sexec : Component {
		/// <summary>
		/// Kept between Execute calls, so later commands reuse the open session. It is replaced
		/// only when Connected turns false.
		/// </summary>
		private SshClient _client;

		public Sexec() {}
		public Sexec(IContainer container) : this() { if (container != null) container.Add(this); }

		public string About { get; set; } = "";
		public ISynchronizeInvoke InvokeThrough { get; set; }
		public string SSHHost { get; set; } = "";
		public string SSHUser { get; set; } = "";
		public string SSHPassword { get; set; } = "";
		public bool Connected { get { return _client != null && _client.IsConnected; } }

		public event SexecSSHServerAuthenticationHandler OnSSHServerAuthentication;
		public event SexecStdoutHandler OnStdout;

		/// <summary>
		/// A worker thread does all the network work and posts each event as an action to the
		/// queue. The calling thread runs those actions until the worker finishes, so handlers run
		/// on the caller's thread. The method returns after the command's output ends, or throws.
		/// </summary>
		public void Execute(string command) {
			var queue = new BlockingCollection<Action>();
			Exception error = null, handlerError = null;
			// Written on an SSH.NET thread inside the host key callback. It is read only after
			// worker.Join.
			bool hostKeyRejected = false;
			var worker = new Thread(() => {
				try {
					if (!Connected) {
						// Disposes a stale, disconnected client before a new one replaces it.
						DropClient();
						// The port is fixed at 22, and a null password is sent as an empty string.
						var client = new SshClient(SSHHost, 22, SSHUser, SSHPassword ?? "");
						client.HostKeyReceived += (s, e) => {
							var args = new SexecSSHServerAuthenticationEventArgs {
								_HostKeyB = e.HostKey, _Fingerprint = e.FingerPrintMD5, _KeyAlgorithm = e.HostKeyName };
							// Blocks SSH.NET's callback until the caller thread has run the
							// handler, so CanTrust sees the handler's Accept value. Without a
							// handler, Accept stays false and the key is refused.
							using (var done = new ManualResetEventSlim()) {
								queue.Add(() => { try { Raise(OnSSHServerAuthentication, args); } finally { done.Set(); } });
								done.Wait();
							}
							e.CanTrust = args._Accept;
							hostKeyRejected = !args._Accept;
						};
						// Assigned before Connect, so a failed connection still leaves a client
						// for DropClient to dispose.
						_client = client;
						client.Connect();
					}
					using (var cmd = _client.CreateCommand(command)) {
						var ar = cmd.BeginExecute();
						var buf = new byte[4096];
						int n;
						// Read returns 0 at the end of output. Each chunk is copied because buf is
						// reused on the next read.
						while ((n = cmd.OutputStream.Read(buf, 0, buf.Length)) > 0) {
							var args = new SexecStdoutEventArgs { _TextB = new byte[n] };
							Buffer.BlockCopy(buf, 0, args._TextB, 0, n);
							queue.Add(() => Raise(OnStdout, args));
						}
						cmd.EndExecute(ar);
					}
				} catch (Exception ex) {
					error = ex;
				} finally {
					// Ends the consuming loop below even when the worker fails. Without it, the
					// caller would block forever.
					queue.CompleteAdding();
				}
			}) { IsBackground = true, Name = "Sexec worker" };
			worker.Start();
			foreach (var action in queue.GetConsumingEnumerable()) {
				// Only the first handler exception is kept. Later actions still run, so done.Set
				// is always reached and the worker never stalls.
				try { action(); } catch (Exception ex) { if (handlerError == null) handlerError = ex; }
			}
			// Joining makes the worker's writes to error and hostKeyRejected visible here.
			worker.Join();
			// Worker errors outrank handler errors. For example, a refused host key fails Connect
			// with hostKeyRejected set, giving "Server host key rejected: ...".
			if (error != null) {
				// A client that is still connected is kept for reuse.
				if (!Connected) DropClient();
				if (hostKeyRejected) throw new IPWorksSSHException("Server host key rejected: " + error.Message, error);
				if (error is IPWorksSSHException) throw error;
				if (error is SshAuthenticationException) throw new IPWorksSSHException("SSH login failed: " + error.Message, error);
				if (error is SocketException) throw new IPWorksSSHException("Cannot connect to " + SSHHost + ": " + error.Message, error);
				throw new IPWorksSSHException("SSH error: " + error.Message, error);
			}
			if (handlerError != null) throw new IPWorksSSHException("Event handler failed: " + handlerError.Message, handlerError);
		}

		public void SSHLogoff() {
			DropClient();
		}

		private void DropClient() {
			var c = _client;
			_client = null;
			if (c == null) return;
			// Disconnect errors are swallowed so that Dispose still runs.
			try { if (c.IsConnected) c.Disconnect(); } catch (Exception) { }
			c.Dispose();
		}

		/// <summary>
		/// Marshals the call through InvokeThrough when it reports that Invoke is required.
		/// Otherwise it calls one of the two handler types directly.
		/// </summary>
		private void Raise(Delegate handler, EventArgs e) {
			if (handler == null) return;
			var sync = InvokeThrough;
			if (sync != null && sync.InvokeRequired) sync.Invoke(handler, new object[] { this, e });
			else if (handler is SexecStdoutHandler so) so(this, (SexecStdoutEventArgs)e);
			else ((SexecSSHServerAuthenticationHandler)handler)(this, (SexecSSHServerAuthenticationEventArgs)e);
		}

		protected override void Dispose(bool disposing) {
			if (disposing) DropClient();
			base.Dispose(disposing);
		}
	}
}
