using System;

// Calls both summation parts with each seed given on the command line, and prints their sums.
public static class Program {
    public static void Main ( string [] args ) {
        foreach ( string sSeed in args ) {
            int iSeed = int.Parse ( sSeed );
            Console.WriteLine ( "seed {0}: RESummation {1}, RESummationVB {2}", iSeed,
                new RESummation ().PerformSummation ( iSeed ),
                new RESummationVB.RESummationVB ().PerformSummation ( iSeed ) );
        }
    }
}
