using System;
using System.Reflection;
using System.Reflection.Emit;
using System.Threading;

namespace RESummationVB {
    //the class that knows how to perform dynamic code generation
    public class RESummationVB {
        ISummation SummationCalculator;
        /// <summary>
        /// Each call emits, saves and loads a new assembly; the int result is widened to double on
        /// return.
        /// </summary>
        public double PerformSummation(int iSummationSeed) {
            GenerateCode(iSummationSeed);
            return SummationCalculator.CalculateSummation();
        }

        public object GenerateCode(int iSummationSeed) {
            Assembly assembly = SummationEmit(iSummationSeed);
            // CreateInstance returns null if the type is not found, and the cast then leaves
            // SummationCalculator null, so PerformSummation would throw on its call.
            SummationCalculator = (ISummation)assembly.CreateInstance("GenerateSummation");
            return null;  // Return nothing
        }

        private Assembly SummationEmit(int iSummationSeed) {
            AssemblyBuilder MyAssemblyBuilder;
            AssemblyName AsmName = new AssemblyName();

            AsmName.Name = "PerformSummation";
            MyAssemblyBuilder = Thread.GetDomain().DefineDynamicAssembly(AsmName, AssemblyBuilderAccess.RunAndSave);

            int i;
            ILGenerator CalculateMethodIL;
            // The file name here must match the one passed to Save below.
            ModuleBuilder myModuleBuilder = MyAssemblyBuilder.DefineDynamicModule("Summation", "RESummation_VB.dll", true);

            MethodBuilder CalculateMethod;
            MethodInfo CalcSumMethod;
            Type[] emptyTypeArray = null;
            Type resultValueType;

            TypeBuilder resultBuilder;
            resultBuilder = myModuleBuilder.DefineType("GenerateSummation", TypeAttributes.Public);
            resultBuilder.AddInterfaceImplementation(typeof(ISummation));
            resultValueType = typeof(int);
            // Virtual is required for DefineMethodOverride to bind this method to the interface
            // slot.
            CalculateMethod = resultBuilder.DefineMethod("CalculateSummation",
                    MethodAttributes.Public | MethodAttributes.Virtual,
                    resultValueType, emptyTypeArray);
            CalculateMethodIL = CalculateMethod.GetILGenerator();

            CalculateMethodIL.Emit(OpCodes.Ldc_I4, 0);               // Push initial zero onto the stack
            // The sum is unrolled into one Ldc_I4/Add pair per value, so IL size grows linearly
            // with the seed. A negative seed emits no pairs and the method returns 0. A seed of 3
            // emits 0+0+1+2+3 = 6.
            for (i = 0; i <= iSummationSeed; i++) {                  // Loop from 0 to "iSummationSeed"
                CalculateMethodIL.Emit(OpCodes.Ldc_I4, i);           // stack == 0 i
                CalculateMethodIL.Emit(OpCodes.Add);                 // add it together!
            }                                                       // Return the sum
            CalculateMethodIL.Emit(OpCodes.Ret);                     // return

            //--next, we need to get the 'CalculateSummation' method that's defined in the 'ISummation' interface
            CalcSumMethod = typeof(ISummation).GetMethod("CalculateSummation");

            //--and now we finally get to the good stuff!
            //--the 'DefineMethodOverride()' statement tells the engine that the method we've defined with the
            //--'DefineMethod()' method is can be used to implement the 'CalculateSummation' method in the
            //--'ISummation' interface
            resultBuilder.DefineMethodOverride(CalculateMethod, CalcSumMethod);

            //--That does it.  All we have to do now is create the assembly and type...
            resultBuilder.CreateType();

            //--...and save the result!
            MyAssemblyBuilder.Save("RESummation_VB.dll");

            //--all done!  know return a reference to the dynamically created code
            return MyAssemblyBuilder;
        }            //    SummationEmit

    }            //    RESummationVB
}            // namespace
