// Stand-in for DotNetSeleniumExtras.WaitHelpers (not served here): the three wait conditions
// MessagingApp passes to Selenium 4's WebDriverWait.Until. A condition returns null while it is
// not met, so the wait polls again; a vanished (stale) element counts as not met.
using System;
using OpenQA.Selenium;

namespace SeleniumExtras.WaitHelpers
{
    public static class ExpectedConditions
    {
        public static Func<IWebDriver, IWebElement> ElementExists(By locator)
        {
            return driver => driver.FindElement(locator);
        }

        public static Func<IWebDriver, IWebElement> ElementIsVisible(By locator)
        {
            return Shown(locator, false);
        }

        public static Func<IWebDriver, IWebElement> ElementToBeClickable(By locator)
        {
            return Shown(locator, true);
        }

        private static Func<IWebDriver, IWebElement> Shown(By locator, bool enabled)
        {
            return driver =>
            {
                try
                {
                    IWebElement element = driver.FindElement(locator);
                    return element.Displayed && (!enabled || element.Enabled) ? element : null;
                }
                catch (StaleElementReferenceException)
                {
                    return null;
                }
            };
        }
    }
}
