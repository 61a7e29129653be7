/*
 * Declares the interface that the runtime-emitted GenerateSummation type implements, so callers
 * can invoke it through a typed cast.
 */
namespace RESummationVB {
    public interface ISummation {
        /// <summary>
        /// The emitted implementation returns 0+1+...+seed as a constant, so seed 3 gives 6.
        /// </summary>
        int CalculateSummation();
    }
}
