/*
 * Gives derived classes a shallow, memberwise copy through a Clone method they can override.
 */
using System;

namespace nsoftware.core
{
	internal abstract class CloneableBase : iph81dp, ICloneable
	{
		public virtual object Clone() { return this.MemberwiseClone(); }

		protected CloneableBase() { }
	}
}
