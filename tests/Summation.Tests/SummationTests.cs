using System;
using System.IO;
using System.Reflection;
using Xunit;

// Each part saves its DLL to the working directory, so each keeps its tests in one class: the tests
// of a class run one at a time.
public class RESummationTests {
    [Fact]
    public void PerformSummationSumsToTheSeedAndSavesTheDll () {
        File.Delete ( "RESummation.dll" );
        Assert.Equal ( 5050, new RESummation ().PerformSummation ( 100 ) );
        Assert.True ( File.Exists ( "RESummation.dll" ) );
    }

    [Fact]
    public void LaterCallsReuseTheClassBuiltOnTheFirst () {
        RESummation oSummation = new RESummation ();
        Assert.Equal ( 6, oSummation.PerformSummation ( 3 ) );
        Assert.Equal ( 6, oSummation.PerformSummation ( 100 ) );
    }

    [Fact]
    public void SeedOfZeroGivesZero () {
        Assert.Equal ( 0, new RESummation ().PerformSummation ( 0 ) );
    }
}

public class RESummationVBTests {
    [Fact]
    public void PerformSummationBuildsAnewOnEachCallAndSavesTheDll () {
        File.Delete ( "RESummation_VB.dll" );
        RESummationVB.RESummationVB oSummation = new RESummationVB.RESummationVB ();
        Assert.Equal ( 6, oSummation.PerformSummation ( 3 ) );
        Assert.Equal ( 5050, oSummation.PerformSummation ( 100 ) );
        Assert.True ( File.Exists ( "RESummation_VB.dll" ) );
        // The saved class is public to its callers, and so is its method.
        Type oType = Assembly.LoadFile ( Path.GetFullPath ( "RESummation_VB.dll" ) ).GetType ( "GenerateSummation" );
        Assert.Equal ( 5050, oType.GetMethod ( "CalculateSummation" ).Invoke ( Activator.CreateInstance ( oType ), null ) );
    }

    [Fact]
    public void NegativeSeedGivesZero () {
        Assert.Equal ( 0, new RESummationVB.RESummationVB ().PerformSummation ( -5 ) );
    }
}
