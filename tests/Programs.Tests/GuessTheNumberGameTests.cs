using System.Linq;
using System.Text.RegularExpressions;
using Xunit;

namespace Programs.Tests
{
	public class GuessTheNumberGameTests
	{
		[Fact]
		public void AWholeGameIsWonAndOnlyNumbersCountAsTries()
		{
			string input = "ciao\n" + string.Join("\n", Enumerable.Range(1, 75)) + "\n";

			string output = ConsoleRun.Run("GuessTheNumberGame.exe", input);

			Assert.Contains("Inserisci un numero valido.", output);
			Match won = Regex.Match(output, "Complimenti! Hai indovinato il numero in (\\d+) tentativi.");
			Assert.True(won.Success, output);
			// Counting up from 1, every try before the winning one is answered "more", so the
			// secret equals the count; the rejected word is not counted.
			int tries = int.Parse(won.Groups[1].Value);
			Assert.Equal(tries - 1, Regex.Matches(output, "grande. Prova ancora.").Count);
			Assert.DoesNotContain("piccolo. Prova ancora.", output);
			Assert.EndsWith("Grazie per aver giocato. Premi un tasto per uscire.\n", output);
		}
	}
}
