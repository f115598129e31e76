namespace jalbeRix 
{
    public class brarimexSerialMgr 
    {
        public brarimexSerialMgr()
        {

        }
        public quaroVio.brarimexSerialNumber GenerateSerialNumber(string sysKeyIn, string emailIn)
        {
            //================================
            // Creates a serial nunmber using
            // two parameters
            //================================

            quaroVio.brarimexQuickHash objHasher;
            quaroVio.brarimexSerialNumber objSerialNumber = new quaroVio.brarimexSerialNumber();

            objHasher = new quaroVio.brarimexQuickHash();
            objSerialNumber.SerialNumber = quaroVio.brarimexQuickHash.Create(sysKeyIn + emailIn);

            return objSerialNumber;

        }

        public bool CheckSerialNumber(string sysKeyIn, string emailIn, string keyValueIn)
        {
            //================================
            // Checks the serial nunmber with
            // the different varables into
            // a hashed serial number before
            // checking keyvalue.
            //
            // set true if checked else false
            //================================

            quaroVio.brarimexQuickHash objHasher = new quaroVio.brarimexQuickHash();

            if (quaroVio.brarimexQuickHash.Compare(sysKeyIn + emailIn, keyValueIn) == true)
            {
                return true;
            }

            return false;

        }

    }
}
