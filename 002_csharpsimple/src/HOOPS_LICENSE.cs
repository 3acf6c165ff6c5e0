/// <summary>
/// Holds the license string that SimpleAppForm passes to HCS.Define_System_Options at startup.
/// </summary>
public class HOOPS_LICENSE
{
	public static readonly string KEY = "YOUR_LICENSE_KEY";
}

public class VISUALIZE_LICENSE : HOOPS_LICENSE
{
}
