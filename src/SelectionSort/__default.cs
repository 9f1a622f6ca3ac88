/*
 * Sorts an array of arbitrary-precision integers in place into ascending order by selection sort,
 * then runs that sort on four sample arrays. selectionSort walks a boundary i from the last index
 * down to 0. For each i, select asks findMax for the position of the largest value in A[0..i] and
 * swaps that value into slot i, so the suffix from i onward holds the largest values in order. The
 * array is the only shared state and select changes it directly; every BigInteger index is cast to
 * int before use.
 */
using System;
using System.Numerics;
using Dafny;
public partial class __default
{
  /// <summary>
  /// When the loop reaches i = 0, select only swaps A[0] with itself. Example [3,1,2]: i=2 moves 3
  /// to slot 2 giving [2,1,3], then i=1 moves 2 to slot 1 giving [1,2,3].
  /// </summary>
  public static void selectionSort(BigInteger[] A)
  {
    BigInteger _447_i;
    // Arrays of length 0 or 1 skip all work and are left unchanged.
    if ((new BigInteger((A).LongLength)) > (new BigInteger(1))) {
      _447_i = (new BigInteger((A).LongLength)) - (new BigInteger(1));
      // The loop stops once i drops to -1, after select has run for every index from the last down
      // to 0.
      while ((_447_i) >= (new BigInteger(0))) {
        select(A, _447_i);
        _447_i = (_447_i) - (new BigInteger(1));
      }
      return ;
    }
  }
  /// <summary>
  /// Returns in index the position of a largest value in A[lo..hi], scanning downward from hi.
  /// Expects lo &lt;= hi with both inside the array; if lo &gt; hi the loop never runs and hi is
  /// returned.
  /// </summary>
  public static void findMax(BigInteger[] A, BigInteger lo, BigInteger hi, out BigInteger index)
  {
    index = BigInteger.Zero;
    BigInteger _449_j;
    // The following declaration has empty initialization to avoid a C# compilation error
    _449_j = BigInteger.Zero;
    // Starting the candidate at hi means the scan only has to compare positions hi-1 down to lo.
    index = hi;
    _449_j = (hi) - (new BigInteger(1));
    while ((_449_j) >= (lo)) {
      // The strict comparison keeps the higher index among equal maxima: in [9,9] with lo 0 and hi
      // 1, index stays 1.
      if (((A)[(int)((_449_j))]) > ((A)[(int)((index))])) {
        index = _449_j;
      }
      _449_j = (_449_j) - (new BigInteger(1));
    }
  }
  /// <summary>
  /// Puts the largest value of A[0..i] at position i by swapping it with the value already there;
  /// the rest of the prefix keeps its values, possibly in a new order.
  /// </summary>
  public static void select(BigInteger[] A, BigInteger i)
  {
    BigInteger _450_j = BigInteger.Zero;
    BigInteger _out72;
    __default.findMax(A, new BigInteger(0), i, out _out72);
    _450_j = _out72;
    // Both values are read before either slot is written, so the swap stays correct when findMax
    // returns i itself and both targets are the same slot.
    var _rhs90 = A[(int)(_450_j)];
    var _rhs91 = A[(int)(i)];
    var _lhs92 = i;
    var _lhs93 = _450_j;
    A[(int)(_lhs92)] = _rhs90;
    A[(int)(_lhs93)] = _rhs91;
  }
  /// <summary>
  /// Builds one 10-element array and reuses it for four samples, printing each before and after
  /// sorting: values with duplicates, values with negatives, all values equal, and values already
  /// ascending.
  /// </summary>
  public static void Main()
  {
    // Every slot is overwritten below before the first print, so the initial contents never reach
    // the output.
    var _nw49 = Dafny.Helpers.InitNewArray1<BigInteger>(new BigInteger(10));
    BigInteger[] _451_a;
    _451_a = _nw49;
    var _rhs94 = new BigInteger(4);
    var _rhs95 = new BigInteger(8);
    var _rhs96 = new BigInteger(8);
    var _rhs97 = new BigInteger(3);
    var _rhs98 = new BigInteger(5);
    var _rhs99 = new BigInteger(10);
    var _rhs100 = new BigInteger(9);
    var _rhs101 = new BigInteger(9);
    var _rhs102 = new BigInteger(4);
    var _rhs103 = new BigInteger(7);
    var _lhs104 = new BigInteger(0);
    var _lhs105 = new BigInteger(1);
    var _lhs106 = new BigInteger(2);
    var _lhs107 = new BigInteger(3);
    var _lhs108 = new BigInteger(4);
    var _lhs109 = new BigInteger(5);
    var _lhs110 = new BigInteger(6);
    var _lhs111 = new BigInteger(7);
    var _lhs112 = new BigInteger(8);
    var _lhs113 = new BigInteger(9);
    (_451_a)[(int)(_lhs104)] = _rhs94;
    (_451_a)[(int)(_lhs105)] = _rhs95;
    (_451_a)[(int)(_lhs106)] = _rhs96;
    (_451_a)[(int)(_lhs107)] = _rhs97;
    (_451_a)[(int)(_lhs108)] = _rhs98;
    (_451_a)[(int)(_lhs109)] = _rhs99;
    (_451_a)[(int)(_lhs110)] = _rhs100;
    (_451_a)[(int)(_lhs111)] = _rhs101;
    (_451_a)[(int)(_lhs112)] = _rhs102;
    (_451_a)[(int)(_lhs113)] = _rhs103;
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n"));
    // In the first pass (i=9), findMax finds the 10 at index 5 and swaps it with the 7 at index 9.
    // The sorted result is 3,4,4,5,7,8,8,9,9,10.
    __default.selectionSort(_451_a);
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n\n"));
    // All ten slots are reassigned, so the sorted values from the first sample do not carry over.
    var _rhs152 = new BigInteger(4);
    var _rhs153 = new BigInteger(0) - (new BigInteger(8));
    var _rhs154 = new BigInteger(0) - (new BigInteger(8));
    var _rhs155 = new BigInteger(3);
    var _rhs156 = new BigInteger(5);
    var _rhs157 = new BigInteger(10);
    var _rhs158 = new BigInteger(0) - (new BigInteger(9));
    var _rhs159 = new BigInteger(9);
    var _rhs160 = new BigInteger(4);
    var _rhs161 = new BigInteger(0) - (new BigInteger(7));
    var _lhs162 = new BigInteger(0);
    var _lhs163 = new BigInteger(1);
    var _lhs164 = new BigInteger(2);
    var _lhs165 = new BigInteger(3);
    var _lhs166 = new BigInteger(4);
    var _lhs167 = new BigInteger(5);
    var _lhs168 = new BigInteger(6);
    var _lhs169 = new BigInteger(7);
    var _lhs170 = new BigInteger(8);
    var _lhs171 = new BigInteger(9);
    (_451_a)[(int)(_lhs162)] = _rhs152;
    (_451_a)[(int)(_lhs163)] = _rhs153;
    (_451_a)[(int)(_lhs164)] = _rhs154;
    (_451_a)[(int)(_lhs165)] = _rhs155;
    (_451_a)[(int)(_lhs166)] = _rhs156;
    (_451_a)[(int)(_lhs167)] = _rhs157;
    (_451_a)[(int)(_lhs168)] = _rhs158;
    (_451_a)[(int)(_lhs169)] = _rhs159;
    (_451_a)[(int)(_lhs170)] = _rhs160;
    (_451_a)[(int)(_lhs171)] = _rhs161;
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n"));
    // Negatives sort below positives; the expected result is -9,-8,-8,-7,3,4,4,5,9,10.
    __default.selectionSort(_451_a);
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n\n"));
    var _rhs182 = new BigInteger(8);
    var _rhs183 = new BigInteger(8);
    var _rhs184 = new BigInteger(8);
    var _rhs185 = new BigInteger(8);
    var _rhs186 = new BigInteger(8);
    var _rhs187 = new BigInteger(8);
    var _rhs188 = new BigInteger(8);
    var _rhs189 = new BigInteger(8);
    var _rhs190 = new BigInteger(8);
    var _rhs191 = new BigInteger(8);
    var _lhs192 = new BigInteger(0);
    var _lhs193 = new BigInteger(1);
    var _lhs194 = new BigInteger(2);
    var _lhs195 = new BigInteger(3);
    var _lhs196 = new BigInteger(4);
    var _lhs197 = new BigInteger(5);
    var _lhs198 = new BigInteger(6);
    var _lhs199 = new BigInteger(7);
    var _lhs200 = new BigInteger(8);
    var _lhs201 = new BigInteger(9);
    (_451_a)[(int)(_lhs192)] = _rhs182;
    (_451_a)[(int)(_lhs193)] = _rhs183;
    (_451_a)[(int)(_lhs194)] = _rhs184;
    (_451_a)[(int)(_lhs195)] = _rhs185;
    (_451_a)[(int)(_lhs196)] = _rhs186;
    (_451_a)[(int)(_lhs197)] = _rhs187;
    (_451_a)[(int)(_lhs198)] = _rhs188;
    (_451_a)[(int)(_lhs199)] = _rhs189;
    (_451_a)[(int)(_lhs200)] = _rhs190;
    (_451_a)[(int)(_lhs201)] = _rhs191;
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n"));
    // With all values equal, findMax never moves off hi, so each select swaps a slot with itself
    // and the array is unchanged.
    __default.selectionSort(_451_a);
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n\n"));
    var _rhs212 = new BigInteger(1);
    var _rhs213 = new BigInteger(2);
    var _rhs214 = new BigInteger(3);
    var _rhs215 = new BigInteger(4);
    var _rhs216 = new BigInteger(5);
    var _rhs217 = new BigInteger(6);
    var _rhs218 = new BigInteger(7);
    var _rhs219 = new BigInteger(8);
    var _rhs220 = new BigInteger(9);
    var _rhs221 = new BigInteger(10);
    var _lhs222 = new BigInteger(0);
    var _lhs224 = new BigInteger(1);
    var _lhs226 = new BigInteger(2);
    var _lhs228 = new BigInteger(3);
    var _lhs230 = new BigInteger(4);
    var _lhs232 = new BigInteger(5);
    var _lhs234 = new BigInteger(6);
    var _lhs236 = new BigInteger(7);
    var _lhs238 = new BigInteger(8);
    var _lhs240 = new BigInteger(9);
    (_451_a)[(int)(_lhs222)] = _rhs212;
    (_451_a)[(int)(_lhs224)] = _rhs213;
    (_451_a)[(int)(_lhs226)] = _rhs214;
    (_451_a)[(int)(_lhs228)] = _rhs215;
    (_451_a)[(int)(_lhs230)] = _rhs216;
    (_451_a)[(int)(_lhs232)] = _rhs217;
    (_451_a)[(int)(_lhs234)] = _rhs218;
    (_451_a)[(int)(_lhs236)] = _rhs219;
    (_451_a)[(int)(_lhs238)] = _rhs220;
    (_451_a)[(int)(_lhs240)] = _rhs221;
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n"));
    // Already ascending input still runs every pass, but each findMax returns i, so no element
    // moves.
    __default.selectionSort(_451_a);
    System.Console.Write(Dafny.Sequence<char>.FromString("A = "));
    System.Console.Write(Dafny.Helpers.SeqFromArray(_451_a));
    System.Console.Write(Dafny.Sequence<char>.FromString("\n"));
  }
}
