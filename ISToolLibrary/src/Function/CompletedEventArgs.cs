/*
 * Carries the result an XML manager reports when its exchange ends: either OK or a communication
 * error.
 */
namespace ISToolLibrary.Function
{
    public class CompletedEventArgs
    {
        public enum Results
        {
            OK,
            CommError,
        }
        /// <summary>
        /// 実行結果
        /// </summary>
        public Results Result { get; private set; }

        public CompletedEventArgs(Results result)
        {
            Result = result;
        }
    }
}
