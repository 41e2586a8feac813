/*
 * Supplies the behaviour that CPU models share: subclasses provide Name, DisplayName, IsMobile,
 * Brand and ClockSpeed, while this class derives SmallFormFactor from the name, passes StarRating
 * to an optional rater, and bases IsModel, Equals and GetHashCode on Name.
 */
using System;
using System.Security.Cryptography;
using Infrastructure.Cpus.Stars;

namespace Infrastructure.Cpus
{
    public abstract class CpuModelBase: ICpuModel
    {
		public abstract string Name { get; }		
    	public abstract string DisplayName { get; }
		/// <summary>
		/// Caches the SmallFormFactor result after its first computation; null means it has not
		/// been computed yet.
		/// </summary>
		private bool? _smallFormFactor = null;
		public abstract bool IsMobile { get; }
		public virtual bool ULV { get { return false; }}
    	public bool SmallFormFactor
    	{
    		get
    		{
    			if (!_smallFormFactor.HasValue)
    			{
    				// True when Name starts with "SP", "SL" or "SU"; for example, "SU2300" gives
    				// true and "T1400" gives false.
    				_smallFormFactor = this.Name.StartsWith("SP") 
    					|| this.Name.StartsWith("SL") 
    					|| this.Name.StartsWith("SU");
    			}
    			return _smallFormFactor.Value;
    		}
    	}
    	
    	public abstract Brand Brand { get; }
    	public abstract double ClockSpeed{ get; }
    	
    	public IStarRater StarRater{ get; set; }
    	
    	public virtual int StarRating 
    	{
    		get {
    			// Zero when no StarRater has been assigned; otherwise it is whatever the rater
    			// computes for this model.
    			return StarRater == null ? 0 : 
    				this.StarRater.RateCpu(this);
    		}
    	}
    	
     	public virtual bool IsModel(string modelName)
        {
        	return this.Name.Equals(modelName);
        }

        #region Equality and Hashcode
        public override bool Equals(object obj)
        { 
		    if (obj == null )
            {
                return false;
            }
            if(obj is ICpuModel)
            {   
                ICpuModel other = (ICpuModel) obj;
                if (this.Name == null)
				{
					return other.Name == null;
				}
				else
				{
					return this.Name.Equals(other.Name);
				}
            }
            return base.Equals(obj);     
        }
        
        public override int GetHashCode()
        {
            if (this.Name != null)
		    {
			    return this.Name.GetHashCode();
            }
            return "".GetHashCode();
        }
    	#endregion
    }
}
