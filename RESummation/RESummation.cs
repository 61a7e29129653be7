/*
 * Builds a class at runtime with Reflection.Emit whose CalculateSummation returns 1 + 2 + ... +
 * seed as a chain of constant additions. It also saves the generated assembly to disk as
 * RESummation.dll. PerformSummation creates one instance through GenerateCode and reuses it on
 * later calls.
 */
using System;
using System.Reflection;
using System.Reflection.Emit;
using System.Threading;

public class RESummation {
    private ISummation SummationCalculator = null;
    
    public double PerformSummation ( int iSummationSeed ) {
        // Only the first call's seed is used; later seeds are ignored.
        if ( SummationCalculator == null ) GenerateCode ( iSummationSeed );
        return SummationCalculator.CalculateSummation ();
    }
    
    public void GenerateCode ( int iSummationSeed ) {
        Assembly a = SummationEmit ( iSummationSeed );
        // The name must match the type name given to DefineType.
        SummationCalculator = ( ISummation ) a.CreateInstance ( "GenerateSummation" );
    }
    
    private Assembly SummationEmit ( int iSummationSeed ) {  
        AssemblyName aName = new AssemblyName ();  
  
        aName.Name = "PerformSummationAssembly";  
  
        AssemblyBuilder ab = Thread.GetDomain ().DefineDynamicAssembly ( aName, AssemblyBuilderAccess.RunAndSave  );  
  
        ModuleBuilder mb = ab.DefineDynamicModule ( "Summation", "RESummation.dll", true  );  
  
        TypeBuilder tb = mb.DefineType ( "GenerateSummation", TypeAttributes.Public  );  
  
        tb.AddInterfaceImplementation ( typeof ( ISummation ));  
  
        Type [] paramTypes = new Type [0];  
  
        Type returnType = typeof ( int  );  

        MethodBuilder meb = tb.DefineMethod ( "CalculateSummation", MethodAttributes.Public |  MethodAttributes.Virtual, returnType, paramTypes  );  
  
        ILGenerator il = meb.GetILGenerator ();
        
        // initialisation...
        
        il.Emit ( OpCodes.Ldc_I4, 0 );

        // Seed 3 emits push 0, push 1, add, push 2, add, push 3, add, which returns 6. A seed of
        // zero or less returns 0. Add wraps on overflow.
        for ( int iLoop = 1; iLoop <= iSummationSeed; iLoop ++ ) {
            il.Emit ( OpCodes.Ldc_I4, iLoop );
            il.Emit ( OpCodes.Add );
        }

        il.Emit ( OpCodes.Ret );
        MethodInfo mi = typeof ( ISummation ).GetMethod ( "CalculateSummation" );
        // Maps the emitted method onto the interface method it implements.
        tb.DefineMethodOverride ( meb, mi );
        tb.CreateType ();

        ab.Save ( "RESummation.dll" );
            
        return ab;
}
}
