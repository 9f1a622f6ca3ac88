using System;
using System.Threading;

class MainClass
{
	public static int x = 0;

	/// <summary>
	/// Runs Proc1 and Proc2 at the same time on two threads and waits for both.
	/// </summary>
	public static void Main() {
		Thread t1 = new Thread(Proc1);
		Thread t2 = new Thread(Proc2);
		t1.Start();
		t2.Start();
		t1.Join();
		t2.Join();
	}

	public static void Proc1() {
		Interlocked.Increment(ref x);
		// Plain read of x; it may already include the other routine's change.
		Console.WriteLine(x);
		
		// Holds the counter raised for 999,999,999 empty iterations.
		for (int i = 1; i < 1000000000; ++i) {
			
		}
		Interlocked.Decrement(ref x);
		Console.WriteLine("Proc1");
		Console.WriteLine(x);
	}
	public static void Proc2() {
		Interlocked.Increment(ref x);
		Console.WriteLine(x);
		
		for (int i = 1; i < 1000000000; ++i) {
			
		}
		Interlocked.Decrement(ref x);
		Console.WriteLine("Proc2");
		Console.WriteLine(x);
	}
}
