/*
 * Runs TwoThreadCounter and checks that both routine names and four counts, each 0, 1 or 2, are
 * printed.
 */
using System.Linq;
using Xunit;

namespace Programs.Tests
{
	public class TwoThreadCounterTests
	{
		[Fact]
		public void BothRoutinesRunAndTheCounterEndsAtZero()
		{
			string[] lines = ConsoleRun.Run("TwoThreadCounter.exe", "").Split('\n').Where(l => l != "").ToArray();

			Assert.Contains("Proc1", lines);
			Assert.Contains("Proc2", lines);
			string[] counts = lines.Where(l => !l.StartsWith("Proc")).ToArray();
			Assert.Equal(4, counts.Length);
			Assert.All(counts, c => Assert.Contains(c, new[] { "0", "1", "2" }));
			// The last line is expected to be 0.
			Assert.Equal("0", lines.Last());
		}
	}
}
