namespace ScannerInterface {
    /// <summary>
    /// 
    ///  Implementing ScannerInterface
    /// </summary>
    /// <remarks>
    /// Class FileAdapter
    /// used for file scanners (scanner dumps barcodes in a textfile which can be read and interpreted by the parser)
    /// </remarks>>>
    public abstract class FileAdapter {

        // This avoids instantiating this class unintentionally (it's abstract)
        protected FileAdapter() {
        }

        //abstract function, to be overridden by implementation
        //returns value for int with given id
        public abstract string GetParam(int param);

    }
}
