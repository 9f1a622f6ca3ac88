// Stand-in for Dafny's run-time library: a small replacement holding only the members that the
// Dafny-generated src/SelectionSort/__default.cs calls, since no served package has them in this form.
using System.Numerics;

namespace Dafny
{
	public static class Helpers
	{
		public static T[] InitNewArray1<T>(BigInteger size)
		{
			return new T[(long)size];
		}

		public static Sequence<T> SeqFromArray<T>(T[] array)
		{
			return new Sequence<T>((T[])array.Clone());
		}
	}

	public class Sequence<T>
	{
		readonly T[] elements;

		internal Sequence(T[] elements)
		{
			this.elements = elements;
		}

		public static Sequence<char> FromString(string s)
		{
			return new Sequence<char>(s.ToCharArray());
		}

		/// <summary>
		/// A sequence of characters prints as its text, any other as [a, b, c].
		/// </summary>
		public override string ToString()
		{
			if (elements is char[] text)
				return new string(text);
			return "[" + string.Join(", ", elements) + "]";
		}
	}
}
