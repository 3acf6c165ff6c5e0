/*
 * A model subclass whose Init and Flush only call HBaseModel's versions.
 */
namespace csharp_simple
{
	public class HSimpleModel : HBaseModel
	{
		public HSimpleModel()
		{

		}
		public override  void Init()
		{
			base.Init ();
		}
		public override void Flush()
		{
			base.Flush ();
		}
	}
}
