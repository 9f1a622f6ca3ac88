/*
 * Runs a console guessing game: it picks a secret integer from 1 to 75, then keeps reading guesses
 * and says whether the secret is higher or lower until one matches. It then reports how many valid
 * guesses it took and waits for a key.
 */
using System;

namespace GuessTheNumberGame
{
    class Program
    {
        static void Main(string[] args)
        {
            Random random = new Random();
            // The upper bound of Next is exclusive, so 76 gives values 1 through 75, matching the
            // range the prompt announces.
            int numberToGuess = random.Next(1, 76);

            Console.WriteLine("Benvenuto a Guess the Number!");
            Console.WriteLine("Ho pensato a un numero compreso tra 1 e 75. Prova ad indovinarlo.");

            int guessCount = 0;
            bool hasGuessedCorrectly = false;

            while (!hasGuessedCorrectly)
            {
                Console.Write("Inserisci il tuo tentativo: ");
                string input = Console.ReadLine();

                // Text that doesn't parse as an int is rejected here without adding to the guess
                // count.
                if (int.TryParse(input, out int userGuess))
                {
                    guessCount++;

                    if (userGuess == numberToGuess)
                    {
                        Console.WriteLine("Complimenti! Hai indovinato il numero in " + guessCount + " tentativi.");
                        hasGuessedCorrectly = true;
                    }
                    else if (userGuess < numberToGuess)
                    {
                        Console.WriteLine("Il numero è più grande. Prova ancora.");
                    }
                    else
                    {
                        Console.WriteLine("Il numero è più piccolo. Prova ancora.");
                    }
                }
                else
                {
                    Console.WriteLine("Inserisci un numero valido.");
                }
            }

            Console.WriteLine("Grazie per aver giocato. Premi un tasto per uscire.");
            // Keeps the console open until a key is pressed.
            Console.ReadKey();
        }
    }
}
