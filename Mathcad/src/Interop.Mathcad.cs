/*
 * Seven enums give fixed integer codes to automation options. Nothing here holds state or runs
 * logic, so the numbers themselves are the contract: renumbering a member changes the value sent
 * across the interface.
 */
namespace Mathcad {
    
    
    /// <summary>
    /// The codes run from 0 to 21 with no gaps, and two later names reuse existing values.
    /// </summary>
    public enum __MIDL___MIDL_itf_automation_0262_0001 {
        
        mcDefaultFormat = 0,
        
        mcPromptUser = 1,
        
        mcMathML = 2,
        
        mcHtml = 3,
        
        mcMcad6 = 4,
        
        mcMcad7 = 5,
        
        mcMcad8 = 6,
        
        mcMcad2000 = 7,
        
        mcMcad2001 = 8,
        
        mcMcadCurrentVersion = 9,
        
        mcTemplate = 10,
        
        mcMcad2001i = 11,
        
        mcMcad12 = 12,
        
        mcXMCD12 = 13,
        
        mcXMCDZ12 = 14,
        
        mcXMCT = 15,
        
        mcRTF = 16,
        
        mcMcad11 = 17,
        
        mcXMCD13 = 18,
        
        mcXMCDZ13 = 19,
        
        mcXMCD14 = 20,
        
        mcXMCDZ14 = 21,
        
        /// <summary>
        /// This shares 20 with mcXMCD14, and mcXMCDZ shares 21 with mcXMCDZ14, so each pair
        /// compares equal and turning 20 or 21 back into a name may give either.
        /// </summary>
        mcXMCD = 20,
        
        mcXMCDZ = 21,
    }
    
    public enum __MIDL___MIDL_itf_automation_0262_0002 {
        
        mcSaveChanges = 0,
        
        mcPromptToSaveChanges = 1,
        
        mcDiscardChanges = 2,
    }
    
    public enum __MIDL___MIDL_itf_automation_0262_0003 {
        
        mcMaximized = 0,
        
        mcMinimized = 1,
        
        mcNormal = 2,
    }
    
    public enum __MIDL___MIDL_itf_automation_0262_0004 {
        
        mcTextRegion = 0,
        
        mcMathRegion = 1,
        
        mcBitmapRegion = 2,
        
        mcMetafileRegion = 3,
        
        mcOLERegion = 4,
    }
    
    public enum __MIDL___MIDL_itf_automation_0262_0005 {
        
        /// <summary>
        /// This is the only named member, but a cast still accepts any other integer.
        /// </summary>
        mcAutocalc = 0,
    }
    
    public enum __MIDL___MIDL_itf_automation_0262_0006 {
        
        mcShowMessageBoxes = 0,
    }
    
    public enum __MIDL___MIDL_itf_automation_0262_0007 {
        
        mcCMTText = 0,
        
        mcCMTDate = 1,
        
        mcCMTNumber = 2,
        
        mcCMTYesNo = 3,
    }
    
    public interface Application {
        
        bool Visible { get; set; }
        
        Worksheets Worksheets { get; }
    }
    
    public interface Worksheets {
        
        Worksheet Open(string fileName);
    }
    
    public interface Worksheet {
        
        void SetValue(string name, object value);
    }
    
    public interface IMatrixValue {
        
        void SetElement(int row, int column, object value);
    }
}
