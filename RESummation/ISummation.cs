/// <summary>
/// Contract for a class that computes and returns an integer sum.
/// </summary>
public interface ISummation {
    int CalculateSummation () ;
}
