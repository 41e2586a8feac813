/*
 * Groups the Core 2 Solo models given to its constructor into one family. The family reports
 * Brand.Core2Solo, the same brand its model base class returns, and the name "Core 2 Solo".
 */
namespace Infrastructure.Cpus.Core2Solo
{
	public class Core2SoloCpuFamily : CpuFamilyBase
	{
	    #region Constructors

		public Core2SoloCpuFamily(ICore2SoloCpuModel[] models)
		{
			this.Models = models;
		}

		#endregion

		#region Overrides of CpuFamilyBase

		public override Brand Brand
		{
            get { return Brand.Core2Solo; }
		}

		public override string Name
		{
			get { return "Core 2 Solo"; }
		}

		#endregion
	}
}
