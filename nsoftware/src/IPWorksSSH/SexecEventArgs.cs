/*
 * Event argument classes that carry data from Sexec to its event handlers. Sexec fills the
 * internal fields directly, and the public properties expose them read-only, except Accept, which
 * a handler writes back. The Text and HostKey properties decode their byte fields as UTF-8 through
 * IPWSUtils.
 */
using System;

namespace nsoftware.IPWorksSSH {
	#region EventArg Classes


	public class SexecSSHServerAuthenticationEventArgs : EventArgs {
		/// <summary>
		/// Holds the raw key bytes from SSH.NET. HostKey decodes these same bytes as UTF-8 text.
		/// </summary>
		internal byte[] _HostKeyB = null;
		public byte[] HostKeyB {
			get {
				return _HostKeyB;
			}
		}
		public string HostKey {
			get {
				return IPWSUtils.ByteArrayToString(_HostKeyB);
			}
		}
		internal string _Fingerprint = null;
		public string Fingerprint {
			get {
				return _Fingerprint;
			}
		}
		internal string _KeyAlgorithm = null;
		public string KeyAlgorithm {
			get {
				return _KeyAlgorithm;
			}
		}
		/// <summary>
		/// Starts false, so the key is refused unless a handler sets this to true.
		/// </summary>
		internal bool _Accept = false;
		public bool Accept {
			get {
				return _Accept;
			}
			set {
				_Accept = value;
			}
		}
		public SexecSSHServerAuthenticationEventArgs() {}
	}

	public class SexecSSHStatusEventArgs : EventArgs {
		internal string _Message = null;
		public string Message {
			get {
				return _Message;
			}
		}
		public SexecSSHStatusEventArgs() {}
	}

	public class SexecStderrEventArgs : EventArgs {
		internal byte[] _TextB = null;
		public byte[] TextB {
			get {
				return _TextB;
			}
		}
		public string Text {
			get {
				return IPWSUtils.ByteArrayToString(_TextB);
			}
		}
		public SexecStderrEventArgs() {}
	}

	public class SexecStdoutEventArgs : EventArgs {
		/// <summary>
		/// Holds exactly one read chunk of up to 4096 bytes. A multi-byte character split across
		/// two chunks decodes as replacement characters in each chunk's Text.
		/// </summary>
		internal byte[] _TextB = null;
		public byte[] TextB {
			get {
				return _TextB;
			}
		}
		public string Text {
			get {
				return IPWSUtils.ByteArrayToString(_TextB);
			}
		}
		public SexecStdoutEventArgs() {}
	}

	#endregion
}
