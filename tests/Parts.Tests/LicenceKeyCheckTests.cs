using merchant;
using Xunit;

public class LicenceKeyCheckTests
{
    // The identity that cls환경설정 hands to the check, as the program keeps it (_idChars).
    static readonly string programId = new string(new[] { (char)42, (char)17, (char)0, (char)17, (char)1, (char)27, (char)8 });

    [Fact]
    public void NoKeyValidatesForTheProgramOrItsPlugins()
    {
        var check = new clsDecode();
        Assert.Equal(0, check.ValidateKey(programId, "TALBENEX", "1234567890", "상호", "4912345678"));
        foreach (var kind in new[] { 1, 2, 3, 4, 5, 7 })
            Assert.Equal(0, check.ValidateKeyWithKind(programId, "TALBENEX", "1234567890", "상호", kind.ToString(), "4912345678"));
        Assert.Equal("", check.gcn(programId));
    }
}
