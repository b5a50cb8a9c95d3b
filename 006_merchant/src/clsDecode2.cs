namespace merchant
{
    public partial class clsDecode
    {
        // The demo version's company name is hidden like the key tables, and empty while its table is.
        private static unsafe sbyte* demo_name = null;

        // The second pass of ValidateKey: encode's steps, walking the tables from their other ends.
        private unsafe string encode2(char[] str)
        {
            char[] temp_product = m_strProductName.ToCharArray();
            char[] temp_bno = m_strBNo.ToCharArray();

            int n = str.Length;
            for (int i = 0; i < n; i++)
            {
                str[i] = (char)(alpha[i] ^ str[i]);
                str[i] = (char)(str[i] ^ ~key1[n - 1 - i]);
                str[i] = (char)(~temp_product[temp_product.Length - 1 - i % temp_product.Length] ^ str[i]);
                str[i] = (char)(~temp_bno[temp_bno.Length - 1 - i % temp_bno.Length] ^ str[i]);
            }
            return new string(str);
        }

        // The second pass of ValidateKeyWithKind: encode2 with the kind's table that encode_2 chose.
        private unsafe string encode2_2(char[] str)
        {
            int kind_length = new string(key2).Length;

            int n = str.Length;
            for (int i = 0; i < n; i++)
            {
                str[i] = (char)(str[i] ^ ~key2[kind_length - 1 - i % kind_length]);
            }
            return encode2(str);
        }

        public unsafe string gcn(string strA)
        {
            if (validID(strA) == 0)
            {
                return "";
            }
            return new string(demo_name);
        }
    }
}
