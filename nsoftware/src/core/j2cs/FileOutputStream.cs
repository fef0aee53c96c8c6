/*
 * Opens a file for writing, truncating or appending, and stores the stream in rp.
 */
using System;
using System.IO;
using nsoftware.core.j2cs;

namespace nsoftware.core.j2cs {
    internal class FileOutputStream : iph81c {
        /// <summary>
        /// FileMode.Create replaces any existing contents.
        /// </summary>
        internal FileOutputStream(string path) : this(path, false) { }
        internal FileOutputStream(string path, bool append) {
            try {
                rp = new FileStream(path, append ? System.IO.FileMode.Append : System.IO.FileMode.Create, System.IO.FileAccess.Write);
            } catch (Exception e) {
                // Any failure becomes an IOException, with the original kept as its inner
                // exception.
                throw new IOException(e.Message, e);
            }
        }
    }
}
