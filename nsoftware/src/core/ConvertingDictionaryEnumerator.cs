/*
 * Wraps a dictionary enumerator so that keys pass through unchanged and each value goes through
 * the converter when it is read, while moving and resetting are left to the wrapped enumerator.
 */
using System.Collections;
namespace nsoftware.core {
	internal class ConvertingDictionaryEnumerator : IDictionaryEnumerator
	{
		IDictionaryEnumerator inner = null;
		iph81bj converter;

		internal ConvertingDictionaryEnumerator(IDictionaryEnumerator enumerator, iph81bj valueConverter)
		{
			this.inner = enumerator;
			this.converter = valueConverter;
		}

		protected object ConvertValue(object value)
		{
			// Null values skip the converter and stay null.
			return value == null ? null : converter.Invoke(value);
		}

		public DictionaryEntry Entry { get { return new DictionaryEntry(Key, Value); } }
		public object Key { get { return inner.Key; } }
		public object Value { get { return ConvertValue(inner.Value); } }
		public bool MoveNext() { return inner.MoveNext(); }
		public void Reset() { inner.Reset(); }
		/// <summary>
		/// Returns the converted entry, so plain enumeration also sees converted values.
		/// </summary>
		public object Current { get { return Entry; } }
	}
}
