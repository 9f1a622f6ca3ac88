/*
 * Runs the built SelectionSort program and also calls its findMax and selectionSort directly on
 * BigInteger arrays made by Numbers.
 */
using System.Linq;
using System.Numerics;
using Xunit;

namespace Programs.Tests
{
	public class SelectionSortTests
	{
		static BigInteger[] Numbers(params int[] values)
		{
			return values.Select(v => new BigInteger(v)).ToArray();
		}

		[Fact]
		public void MainPrintsEachSampleBeforeAndAfterItsSort()
		{
			string output = ConsoleRun.Run("SelectionSort.exe", "");

			Assert.Equal(
				"A = [4, 8, 8, 3, 5, 10, 9, 9, 4, 7]\nA = [3, 4, 4, 5, 7, 8, 8, 9, 9, 10]\n\n" +
				"A = [4, -8, -8, 3, 5, 10, -9, 9, 4, -7]\nA = [-9, -8, -8, -7, 3, 4, 4, 5, 9, 10]\n\n" +
				"A = [8, 8, 8, 8, 8, 8, 8, 8, 8, 8]\nA = [8, 8, 8, 8, 8, 8, 8, 8, 8, 8]\n\n" +
				"A = [1, 2, 3, 4, 5, 6, 7, 8, 9, 10]\nA = [1, 2, 3, 4, 5, 6, 7, 8, 9, 10]\n",
				output);
		}

		[Fact]
		public void FindMaxKeepsTheHighestIndexOfEqualMaximaAndReturnsHiWhenLoEqualsHi()
		{
			BigInteger[] a = Numbers(4, 8, 8, 3, 5, 1, 9, 9, 4, 7);

			__default.findMax(a, 0, 9, out BigInteger index);
			// The maximum 9 sits at indices 6 and 7, and index 7 is expected, so a tie goes to the
			// later position.
			Assert.Equal(7, (int)index);

			// With lo equal to hi the range holds one element, index 4.
			__default.findMax(a, 4, 4, out index);
			Assert.Equal(4, (int)index);
		}

		[Fact]
		public void SelectionSortLeavesEmptyAndSingleArraysAsTheyAre()
		{
			BigInteger[] empty = Numbers();
			BigInteger[] single = Numbers(-3);

			// Both calls must return without error; the arrays are then checked to be unchanged.
			__default.selectionSort(empty);
			__default.selectionSort(single);

			Assert.Empty(empty);
			Assert.Equal(Numbers(-3), single);
		}
	}
}
